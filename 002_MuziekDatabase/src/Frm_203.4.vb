' Edits a track's details on a Windows form: it checks text boxes when the user leaves them, fills
' auto-complete lists from lookup tables when the form is built, and manages a list of audio
' fragments for the track. GetAudioFragmenten loads rows from TBL_029 for intSoundID into
' lstvAudioFragmenten. The user then adds, removes or comments on fragments, and
' DoSaveAudioFragmenten writes the list back under the SOUND_ID held in TBL_503 for the track.
' Each list item keeps its file path relative to strGlobalFoldersAudioSnippets in Tag and its
' comment in sub-item 1. Playback puts the folder back in front of Tag, and deleted paths
' collected in myDeletedAudioFragmenten are removed from TBL_029 on save.
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports ADOX
Imports TagLib
Imports System.IO
Imports System.Management
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel.Design
Imports System.Security
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Partial Public Class Frm_203
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds paths of removed fragments for DoSaveAudioFragmenten, which reads from index 0 and
    ''' stops at the first empty or unset slot (unset elements compare equal to ""), so entries must
    ''' be filled from the start without gaps; the array has 1000 slots (0 to 999).
    ''' </summary>
    Public myDeletedAudioFragmenten(999) As String  'Gewijzigd 20160524
    ''' <summary>
    ''' Removes brackets first, then applies the conversion setting stored in
    ''' intGlobalTxtConvert_Track_Trefwoord, so the conversion works on text that no longer contains
    ''' brackets.
    ''' </summary>
    Private Sub txtTrefwoord_Leave(sender As Object, e As EventArgs) Handles txtTrefwoord.Leave

        'Doe tekstbewerkingen
        txtTrefwoord.Text = DoDeleteHaakje(txtTrefwoord.Text)
        txtTrefwoord.Text = DoTekstConversie(txtTrefwoord.Text, intGlobalTxtConvert_Track_Trefwoord)

    End Sub

    ''' <summary>
    ''' An empty box is left alone; otherwise brackets are removed and the text is normalised by
    ''' funcConvertDate, which signals an invalid date by returning "" so the box ends up empty and
    ''' error 30262 is shown.
    ''' </summary>
    Private Sub txtEigenSchijfDatum_Leave(sender As Object, e As EventArgs) Handles txtEigenSchijfDatum.Leave
        Dim blConvertSucces As Boolean

        If txtEigenSchijfDatum.Text <> "" Then
            txtEigenSchijfDatum.Text = DoDeleteHaakje(txtEigenSchijfDatum.Text)
            txtEigenSchijfDatum.Text = funcConvertDate(txtEigenSchijfDatum.Text)
            If txtEigenSchijfDatum.Text = "" Then
                'Datum welke is opgegeven is niet geldig. Opgegeven waarde is niet opgeslagen!
                ErrorHandling(30262, Me.Text, Me, "")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Checks the disc or side number against the medium: digital media need a number no greater
    ''' than the disc count, and analog media need a letter where A is side 1. Any rejected value
    ''' reverts to strOriginalDiscSideValue. For a digital medium with one disc, any text is
    ''' accepted unchanged.
    ''' </summary>
    Private Sub txtDiscKant_Leave(sender As Object, e As EventArgs) Handles txtDiscKant.Leave

        If strMediumType_Type = enumMediumType.Digitaal.ToString Then
            If intMediumType_CountOfDiscsOrSides > 1 Then
                If CheckOpNumeriekeInput(txtDiscKant.Text, False) Then
                    ' CInt runs only after CheckOpNumeriekeInput has accepted the text; the empty
                    ' branch means the value is valid. Example: with 2 discs, "2" is kept and "3"
                    ' reverts with error 30078.
                    If CInt(txtDiscKant.Text) <= intMediumType_CountOfDiscsOrSides Then

                    Else
                        'De opgegeven waarde welke verwijst naar de plaats van het nummer op de schijf is niet geldig!'Opgegeven waarde is niet opgeslagen!
                        txtDiscKant.Text = strOriginalDiscSideValue
                        ErrorHandling(30078, Me.Text, Me, "")
                    End If
                Else
                    'De opgegeven waarde welke verwijst naar de plaats van het nummer op de schijf is niet geldig! Opgegeven waarde is niet opgeslagen!
                    txtDiscKant.Text = strOriginalDiscSideValue
                    ErrorHandling(30050, Me.Text, Me, "")
                End If
            End If
        ElseIf strMediumType_Type = enumMediumType.Analoog.ToString Then
            ' Analog sides are letters, so the input is upper-cased and cut to its first character
            ' before the check, for example "bx" becomes "B".
            txtDiscKant.Text = txtDiscKant.Text.ToUpper()
            If Len(txtDiscKant.Text) > 1 Then
                txtDiscKant.Text = Mid(txtDiscKant.Text, 1, 1)
            End If
            ' Only A to Z (codes 65 to 90) are accepted; digits, symbols or an empty box fall to
            ' the else branch and revert.
            If txtDiscKant.Text <> "" AndAlso Asc(txtDiscKant.Text) > 64 AndAlso Asc(txtDiscKant.Text) < 91 Then
                ' Converts the letter to a side number by subtracting 64: with 2 sides, "B" gives
                ' 66 - 64 = 2 and passes, while "C" gives 3 and reverts with error 30079.
                If Asc(txtDiscKant.Text) - 64 <= intMediumType_CountOfDiscsOrSides Then

                Else
                    txtDiscKant.Text = strOriginalDiscSideValue
                    'De opgegeven waarde welke verwijst naar de plaats van het nummer op de schijf is niet geldig. Opgegeven waarde is niet opgeslagen!
                    ErrorHandling(30079, Me.Text, Me, "")
                End If
            Else
                txtDiscKant.Text = strOriginalDiscSideValue
                'De opgegeven waarde welke verwijst naar de plaats van het nummer op de schijf is niet geldig. Opgegeven waarde is niet opgeslagen!
                ErrorHandling(30079, Me.Text, Me, "")
            End If
        End If

        ' Stores whatever value survived, valid input or restored old value, so the next rejected
        ' entry reverts to this one.
        strOriginalDiscSideValue = txtDiscKant.Text

    End Sub
    ''' <summary>
    ''' InitializeComponent must run first, because the text boxes and combo boxes it creates are
    ''' filled with auto-complete sources below; the load stopwatch swFormLoad is started here.
    ''' </summary>
    Public Sub New()

        ' The InitializeComponent() call is required by the Windows Form Designer.
        InitializeComponent()

        WriteToLog("", "Frm_203", 0, "Start form load.", False)

        swFormLoad.Start()

        Dim strSQL As String, strFieldnames As String(), strLookupFields As String()
        ' The inner join on ALIAS_ARTIEST_ID = ARTIEST_ID offers only artists whose alias id
        ' appears in TBL_501; the cover-artist box uses the same query.
        strSQL = "Select TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_501 On TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID ORDER BY TBL_101.ARTIEST"
        subPopulateTextBoxAutoCompleteSource(txtArtist, strSQL)
        strSQL = "Select TBL_102.TITEL FROM TBL_102 ORDER BY TBL_102.TITEL;"
        subPopulateTextBoxAutoCompleteSource(txtTitle, strSQL)

        strSQL = "Select TBL_103.COMPONIST FROM TBL_103 ORDER BY TBL_103.COMPONIST"
        subPopulateTextBoxAutoCompleteSource(txtComposer, strSQL)
        strSQL = "SELECT TBL_104.GENRE FROM TBL_104 ORDER BY TBL_104.GENRE;"
        subPopulateTextBoxAutoCompleteSource(txtGenre, strSQL)
        strSQL = "SELECT TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_501 ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID ORDER BY TBL_101.ARTIEST"
        subPopulateTextBoxAutoCompleteSource(txtCoverArtist, strSQL)
        strSQL = "SELECT TBL_102.TITEL FROM TBL_102 ORDER BY TBL_102.TITEL;"
        subPopulateTextBoxAutoCompleteSource(txtCoverTitle, strSQL)

        strSQL = "SELECT TBL_108.TAAL FROM TBL_108 ORDER BY TBL_108.TAAL;"
        subPopulateComboBoxAutoCompleteSource(cbTaal, strSQL)
        strSQL = "SELECT TBL_106.KWALITEIT FROM TBL_106 ORDER BY TBL_106.KWALITEIT;"
        subPopulateComboBoxAutoCompleteSource(cbKwaliteit, strSQL)
        strSQL = "SELECT TBL_112.MUZIEKUITGEVER FROM TBL_112 ORDER BY TBL_112.MUZIEKUITGEVER;"
        subPopulateComboBoxAutoCompleteSource(cbMuziekUitgever, strSQL)
        ' GROUP BY with HAVING gives each distinct mood once and leaves out NULL and empty moods;
        ' moods come from the track table itself rather than a lookup table.
        strSQL = "SELECT TBL_503.MOOD FROM TBL_503 GROUP BY TBL_503.MOOD HAVING TBL_503.MOOD IS NOT NULL AND TBL_503.MOOD <> '';"
        subPopulateComboBoxAutoCompleteSource(cbMood, strSQL)
        strSQL = "SELECT TBL_113.UITVOERING FROM TBL_113 ORDER BY TBL_113.UITVOERING;"
        subPopulateTextBoxAutoCompleteSource(txtUitvoering, strSQL)

    End Sub

    ''' <summary>
    ''' All three check boxes only redo the layout of the tpgDetails1 tab page.
    ''' </summary>
    Private Sub chk1_CheckedChanged(sender As Object, e As EventArgs) Handles chk1.CheckedChanged
        OpmaakTabControl(tpgDetails1.Name)
    End Sub

    Private Sub chk2_CheckedChanged(sender As Object, e As EventArgs) Handles chk2.CheckedChanged
        OpmaakTabControl(tpgDetails1.Name)
    End Sub

    Private Sub chk3_CheckedChanged(sender As Object, e As EventArgs) Handles chk3.CheckedChanged
        OpmaakTabControl(tpgDetails1.Name)
    End Sub
    ''' <summary>
    ''' Rows are recoloured after the add, because new items are added without a background colour.
    ''' </summary>
    Private Sub btnAudioFragmentToevoegen_Click(sender As Object, e As EventArgs) Handles btnAudioFragmentToevoegen.Click
        DoAddAudioFragment()
        InitializeBackGroundColorForListview(lstvAudioFragmenten)
    End Sub
    ''' <summary>
    ''' Needs a configured audio snippets folder, otherwise error 30165 is shown and no dialog
    ''' opens. Each selected file passes three checks in order: its folder, the audio check by
    ''' funcBassNetCheckAudioFile, and a duplicate test on its relative path. Only then is it added
    ''' with an empty comment.
    ''' </summary>
    Sub DoAddAudioFragment()
        Dim blCheckAudioFile As Boolean  'Bass.net
        Dim intTeller As Int16
        Dim strTrackFullPath As String, strTrackFileName As String, strTrack As String
        Dim lvwItem As ListViewItem

        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.FileName = ""
        If strGlobalFoldersAudioSnippets <> "" Then
            OpenFileDialog1.InitialDirectory = strGlobalFoldersAudioSnippets
            OpenFileDialog1.Filter = "wave files (*.wav)|*.wav|mp3 files (*.mp3)|*.mp3|All files (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 3
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                If OpenFileDialog1.FileNames.Length > 0 Then
                    For intTeller = 0 To OpenFileDialog1.FileNames.Length - 1

                        ' The folder check uses the dialog's FileName, the first selected file,
                        ' which shares its directory with the other files picked in one dialog.
                        If DoCheckIfFolderIsAppFolder(ReturnUniformPad(Path.GetDirectoryName(OpenFileDialog1.FileName)), "AUDIO_FRAGMENT") Then
                            blCheckAudioFile = funcBassNetCheckAudioFile(OpenFileDialog1.FileNames(intTeller))
                            If blCheckAudioFile Then

                                strTrackFileName = Path.GetFileName(OpenFileDialog1.FileNames(intTeller))

                                ' Keeps the path relative to the snippets folder by dropping that
                                ' folder's length of leading characters: folder "C:\Snips\" and
                                ' file "C:\Snips\a\b.mp3" give "a\b.mp3". DoPlayAudioFragment
                                ' later puts the folder back in front.
                                strTrackFullPath = Mid(OpenFileDialog1.FileNames(intTeller), Len(strGlobalFoldersAudioSnippets) + 1)

                                ' Duplicates are found by comparing this relative path with each
                                ' item's Tag, so the same file cannot be attached twice.
                                If CheckIfAudioFragmentIsAdded(strTrackFullPath) = False Then
                                    lvwItem = New ListViewItem
                                    lvwItem.ImageKey = "AudioFile"
                                    lvwItem.Text = strTrackFileName
                                    lvwItem.Tag = strTrackFullPath
                                    ' Sub-item 1 holds the comment, which the double-click editor
                                    ' and the save routine read by that index.
                                    lvwItem.SubItems.Add("")
                                    lstvAudioFragmenten.Items.Add(lvwItem)
                                Else
                                    'Het bestand is al aangehangen. Kan dit audiofragment niet opnieuw toevoegen!
                                    ErrorHandling(30167, Me.Text, Me, "")
                                End If

                            Else
                                'Het geselecteerde audiobestand is niet geldig. Wel/niet bestaand, het geldige formaat, ...  
                                ErrorHandling(30009, Me.Text, Me, "")
                            End If
                            'Gewijzigd20140605 regel 1601
                        Else
                            'Frm_000. De gekozen folder bevat reeds een geregistreerd folder (musicfolder, schijftypefolder, onderfolder van schijtypefolder, ...)!
                            ErrorHandling(30030, Me.Text, Me, "")
                        End If
                    Next
                End If

            End If

            ' Formatting runs even when the dialog was cancelled.
            OpmaakAudioFragmenten()

            OpmaakTabControl(tpgAudioFragment.Name)
        Else
            'Geen folder audio fragmenten aangemaakt/geselecteerd. Audio fragmenten kunnen niet opgezocht/afgespeeld worden. Zie tabblad Systeeminstellingen
            ErrorHandling(30165, Me.Text, Me, "")
        End If


    End Sub
    ''' <summary>
    ''' Goes through every item and returns True if any Tag matches the given path exactly, using
    ''' case-sensitive string equality.
    ''' </summary>
    Function CheckIfAudioFragmentIsAdded(strTemp As String) As Boolean
        Dim lvwItem As ListViewItem
        CheckIfAudioFragmentIsAdded = False
        For Each lvwItem In lstvAudioFragmenten.Items
            If CStr(lvwItem.Tag) = strTemp Then
                CheckIfAudioFragmentIsAdded = True
            End If
        Next
    End Function

    ''' <summary>
    ''' Opens the comment editor with the comment of the first selected item, so it needs a selected
    ''' item. On OK the returned text, cut to 255 characters, is written to every selected item.
    ''' </summary>
    Private Sub lstvAudioFragmenten_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstvAudioFragmenten.MouseDoubleClick
        Dim frmForm As New Frm_601
        Dim objItem As ListViewItem

        frmForm.strReturnItemType = "AUDIOFRAGMENTCOMMENT"
        frmForm.strReturnItem = Me.lstvAudioFragmenten.SelectedItems(0).SubItems(1).Text

        'Centreer popupform rekening houdend met positie van mdiparent op scherm en wekrelijke min/max waarde van eerste form (locatie, size).
        DoCenterPopupForm(frmForm, Me)

        frmForm.ShowDialog()

        If frmForm.DialogResult = DialogResult.OK Then
            For Each objItem In lstvAudioFragmenten.SelectedItems
                objItem.SubItems(1).Text = ReturnMaxLengte(frmForm.strReturnItem, 255)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Rows are recoloured after removal so the alternating colours stay correct.
    ''' </summary>
    Private Sub btnAudioFragmentVerwijderen_Click(sender As Object, e As EventArgs) Handles btnAudioFragmentVerwijderen.Click
        DoDeleteSelectedAudioFragment()
        InitializeBackGroundColorForListview(lstvAudioFragmenten)
    End Sub
    ''' <summary>
    ''' Appends the fragments stored for intSoundID to lstvAudioFragmenten without clearing it
    ''' first, so callers clear the list when reloading. Only the "MDB" and "MySQL" server types are
    ''' read; any other value adds nothing. The elapsed time is logged.
    ''' </summary>
    Public Sub GetAudioFragmenten()
        Dim strSQL As String, strFolder As String, strSoundFile As String, strSoundFullPath As String
        Dim blEvenUneven As Boolean
        Dim lvwItem As ListViewItem
        Dim stpWatch As New Stopwatch

        blEvenUneven = True
        stpWatch.Start()
        strFolder = strGlobalFoldersAudioSnippets
        ' intSoundID is inserted directly as a number; rows come back in ID order, which sets the
        ' list order.
        strSQL = "SELECT TBL_029.ID, TBL_029.SOUND_ID, TBL_029.SOUND_FILE, TBL_029.SOUND_COMMENT FROM TBL_029 WHERE TBL_029.SOUND_ID = " & intSoundID & " ORDER BY TBL_029.ID;"

        If pub_DB_Server_Type = "MDB" Then
            Dim myOleDbCommand As OleDbCommand
            Dim myOleDbDataReader As OleDbDataReader

            myOleDbCommand = New OleDbCommand(strSQL, pub_MDB_DatabaseVerbinding)

            myOleDbDataReader = myOleDbCommand.ExecuteReader(CommandBehavior.Default)

            If myOleDbDataReader.HasRows Then
                Do While myOleDbDataReader.Read = True
                    lvwItem = New ListViewItem
                    lvwItem.ImageKey = "AudioFile"

                    ' The list shows only the file name, while Tag keeps the stored value as
                    ' saved, the relative path that playback and saving rely on.
                    strSoundFile = Path.GetFileName(myOleDbDataReader.Item("SOUND_FILE"))
                    strSoundFullPath = myOleDbDataReader.Item("SOUND_FILE")
                    lvwItem.Text = strSoundFile
                    lvwItem.Tag = strSoundFullPath
                    lvwItem.SubItems.Add(myOleDbDataReader.Item("SOUND_COMMENT"))

                    ' Colours alternate starting with clrUnEvenRow: rows 1, 3, 5 get clrUnEvenRow
                    ' and rows 2, 4 get clrEvenRow.
                    If blEvenUneven = True Then
                        lvwItem.BackColor = clrUnEvenRow
                    Else
                        lvwItem.BackColor = clrEvenRow
                    End If

                    lstvAudioFragmenten.Items.Add(lvwItem)
                    lvwItem = Nothing
                    blEvenUneven = Not blEvenUneven

                Loop
            End If
            ' The reader is closed before leaving the branch, because the same shared connection
            ' is used by later commands.
            myOleDbDataReader.Close()

        ElseIf pub_DB_Server_Type = "MySQL" Then
            Dim myMySqlCommand As MySqlCommand
            Dim myMySqlDataReader As MySqlDataReader

            myMySqlCommand = New MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)

            myMySqlDataReader = myMySqlCommand.ExecuteReader(CommandBehavior.Default)

            If myMySqlDataReader.HasRows Then
                Do While myMySqlDataReader.Read = True
                    lvwItem = New ListViewItem
                    lvwItem.ImageKey = "AudioFile"

                    strSoundFile = Path.GetFileName(myMySqlDataReader.Item("SOUND_FILE"))
                    strSoundFullPath = myMySqlDataReader.Item("SOUND_FILE")
                    lvwItem.Text = strSoundFile
                    lvwItem.Tag = strSoundFullPath
                    lvwItem.SubItems.Add(myMySqlDataReader.Item("SOUND_COMMENT"))

                    If blEvenUneven = True Then
                        lvwItem.BackColor = clrUnEvenRow
                    Else
                        lvwItem.BackColor = clrEvenRow
                    End If

                    lstvAudioFragmenten.Items.Add(lvwItem)
                    lvwItem = Nothing
                    blEvenUneven = Not blEvenUneven

                Loop
            End If
            myMySqlDataReader.Close()

        End If

        stpWatch.Stop()

        WriteToLog("", "Frm_203.GetAudiofragmenten", stpWatch.ElapsedMilliseconds, "Subroutine executed.", False)

    End Sub
    ''' <summary>
    ''' Values are placed inside double-quoted SQL literals, so each double quote is doubled, for
    ''' example a"b becomes a""b and the literal stays closed only at its intended quote.
    ''' </summary>
    Private Function ReturnSQLTekst(objWaarde As Object) As String
        'Verdubbel aanhalingstekens zodat de waarde binnen de SQL-tekst blijft.
        Return Replace(CStr(objWaarde), Chr(34), Chr(34) & Chr(34))
    End Function
    ''' <summary>
    ''' Writes the list to TBL_029 under the track's SOUND_ID. When the track is not the current one
    ''' and deletion is requested, existing fragments are wiped first and a new id is made. With no
    ''' id, a new one is assigned and every item is inserted. With an existing id, comments are
    ''' updated or rows inserted, recorded deletions are removed, and the id is cleared once no rows
    ''' remain. An empty list always ends with the id cleared.
    ''' </summary>
    Sub DoSaveAudioFragmenten(intTempTrackID As Integer, blIsCurrentTrack As Boolean, blDeleteAudioFragmenten As Boolean)

        'Wordt herneemt in MEDIUM_TYPE_COMPONENT klasse. (lstvAudioFragmenten, DoSaveAudioFragmenten)
        Dim strSQL As String
        Dim intSoundID_TBL_503 As Integer, intAudioFragmentTeller As Integer
        Dim lstvItem As ListViewItem

        'Ophalen huidige sound_ID uit tabel tbl_503 aan de hand van sound id geselecteeerde component
        intSoundID_TBL_503 = NZ_int(DoLookUp("SOUND_ID", "TBL_503", "TRACK_ID = " & intTempTrackID), 0)

        'controle op item uit de listview lstvAudioFrament
        If blIsCurrentTrack = False And blDeleteAudioFragmenten = True And intSoundID_TBL_503 <> 0 Then
            'Verwijder alle audio fragmenten aangehangen aan dit component.
            strSQL = "DELETE TBL_029.* FROM TBL_029 WHERE TBL_029.SOUND_ID = " & intSoundID_TBL_503
            DoRunSQL(strSQL, pub_DB_Server_Type)

            strSQL = "UPDATE TBL_503 SET TBL_503.SOUND_ID = NULL WHERE TBL_503.TRACK_ID = " & intTempTrackID
            DoRunSQL(strSQL, pub_DB_Server_Type)

            intSoundID_TBL_503 = 0
        End If

        If intSoundID_TBL_503 = 0 Then
            'Nieuwe SoundID voorzien in de TBL_503
            intSoundID_TBL_503 = GetMax("SOUND_ID", "TBL_503", "") + 1
            strSQL = "UPDATE TBL_503 SET TBL_503.SOUND_ID = " & intSoundID_TBL_503 & " WHERE TBL_503.TRACK_ID = " & intTempTrackID
            DoRunSQL(strSQL, pub_DB_Server_Type)

            'Zet elk audiofragment aangehangen aan dit liedje in tbl_029
            For Each lstvItem In lstvAudioFragmenten.Items
                ' Inserts through a SELECT of literal values, giving one TBL_029 row per list
                ' item, keyed by the new SOUND_ID.
                strSQL = "INSERT INTO TBL_029 ( SOUND_ID, SOUND_FILE, SOUND_COMMENT) " &
                         "SELECT " & intSoundID_TBL_503 & " AS SOUND_ID, " & Chr(34) & ReturnSQLTekst(lstvItem.Tag) & Chr(34) & " AS SOUND_FILE, " & Chr(34) & ReturnSQLTekst(lstvItem.SubItems(1).Text) & Chr(34) & " AS SOUND_COMMENT;"
                DoRunSQL(strSQL, pub_DB_Server_Type)
            Next
        ElseIf intSoundID_TBL_503 <> 0 Then
            'Zet elk audiofragment aangehangen aan dit liedje in tbl_029
            For Each lstvItem In lstvAudioFragmenten.Items
                ' The lookup returns the stored file only when a row with this SOUND_ID and path
                ' exists. A match updates just the comment; otherwise the fragment is new and gets
                ' inserted.
                If DoLookUp("SOUND_FILE", "TBL_029", "SOUND_ID = " & intSoundID_TBL_503 & " AND TBL_029.SOUND_FILE = " & Chr(34) & ReturnSQLTekst(lstvItem.Tag) & Chr(34)) = lstvItem.Tag Then
                    strSQL = "UPDATE TBL_029 SET TBL_029.SOUND_COMMENT = " & Chr(34) & ReturnSQLTekst(lstvItem.SubItems(1).Text) & Chr(34) & " WHERE TBL_029.SOUND_ID = " & intSoundID_TBL_503 & " AND TBL_029.SOUND_FILE = " & Chr(34) & ReturnSQLTekst(lstvItem.Tag) & Chr(34)
                    DoRunSQL(strSQL, pub_DB_Server_Type)
                Else
                    strSQL = "INSERT INTO TBL_029 ( SOUND_ID, SOUND_FILE, SOUND_COMMENT) " &
                         "SELECT " & intSoundID_TBL_503 & " AS SOUND_ID, " & Chr(34) & ReturnSQLTekst(lstvItem.Tag) & Chr(34) & " AS SOUND_FILE, " & Chr(34) & ReturnSQLTekst(lstvItem.SubItems(1).Text) & Chr(34) & " AS SOUND_COMMENT;"
                    DoRunSQL(strSQL, pub_DB_Server_Type)
                End If
            Next

            'Verwijder alle audiofragmenten welke zich in de myDeletedAudioFragmente bevinden.
            intAudioFragmentTeller = 0
            ' Deletes each recorded path under this SOUND_ID and stops at the first empty slot of
            ' myDeletedAudioFragmenten.
            Do While myDeletedAudioFragmenten(intAudioFragmentTeller) <> ""
                strSQL = "DELETE TBL_029.* FROM TBL_029 WHERE TBL_029.SOUND_ID = " & intSoundID_TBL_503 & " AND TBL_029.SOUND_FILE = " & Chr(34) & ReturnSQLTekst(myDeletedAudioFragmenten(intAudioFragmentTeller)) & Chr(34)
                DoRunSQL(strSQL, pub_DB_Server_Type)
                intAudioFragmentTeller += 1
            Loop

            'Zet sound_id indien geen sound_bestanden meer aan tbl_503
            If NZ_int(DoLookUp("SOUND_ID", "TBL_029", "SOUND_ID = " & intSoundID_TBL_503), 0) = 0 Then
                strSQL = "UPDATE TBL_503 SET TBL_503.SOUND_ID = NULL WHERE TBL_503.TRACK_ID = " & intTempTrackID
                DoRunSQL(strSQL, pub_DB_Server_Type)
            End If
        End If

        ' Covers an empty list with a known id, including the new-id path: a track with no
        ' fragments first gets id max+1, inserts nothing, and then has its rows deleted and
        ' SOUND_ID set back to NULL here.
        If lstvAudioFragmenten.Items.Count = 0 And intSoundID_TBL_503 <> 0 Then
            'Verwijder alle audio fragmenten aangehangen aan dit component.
            strSQL = "DELETE TBL_029.* FROM TBL_029 WHERE TBL_029.SOUND_ID = " & intSoundID_TBL_503
            DoRunSQL(strSQL, pub_DB_Server_Type)

            strSQL = "UPDATE TBL_503 SET TBL_503.SOUND_ID = null WHERE TBL_503.TRACK_ID = " & intTempTrackID
            DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
    End Sub
    ''' <summary>
    ''' Plays exactly one selected fragment by putting the snippets folder in front of its Tag and
    ''' checking the file exists. An open Frm_013 is reused if one is found; otherwise a new one is
    ''' created. The cursor is reset to an arrow on every path.
    ''' </summary>
    Sub DoPlayAudioFragment()

        Dim strSQLFile As String

        If lstvAudioFragmenten.SelectedItems.Count = 1 Then
            strSQLFile = strGlobalFoldersAudioSnippets & lstvAudioFragmenten.SelectedItems(0).Tag
            If CheckFileExistence(strSQLFile) Then
                'Get existing instance of simple player
                'Initialise player object
                frmAudioPlayer = Nothing
                ' Searches the open forms by Name; if several match, the last one found is used.
                For Each frm As Form In Application.OpenForms
                    If frm.Name = "Frm_013" Then
                        frmAudioPlayer = CType(frm, Frm_013)
                    End If
                Next

                If Not IsNothing(frmAudioPlayer) Then

                    ' The player gets a one-item playlist with TrackID 0, which marks a file that
                    ' is not tied to a database track.
                    Dim lstPlaylist = New List(Of Frm_013.classPlaylistItem)
                    Dim ClassPlaylist = New Frm_013.classPlaylistItem

                    ClassPlaylist.TrackID = 0
                    ClassPlaylist.FileName = strSQLFile

                    lstPlaylist.Add(ClassPlaylist)

                    frmAudioPlayer.interface_ListPlaylistItems = lstPlaylist
                    ' An existing player is restarted with StartUp(False), while a new one below
                    ' is shown first and then started with StartUp(True).
                    frmAudioPlayer.StartUp(False)

                Else

                    frmAudioPlayer = New Frm_013

                    Dim lstPlaylist = New List(Of Frm_013.classPlaylistItem)
                    Dim ClassPlaylist = New Frm_013.classPlaylistItem

                    ClassPlaylist.TrackID = 0
                    ClassPlaylist.FileName = strSQLFile

                    lstPlaylist.Add(ClassPlaylist)

                    frmAudioPlayer.interface_ListPlaylistItems = lstPlaylist
                    ' The new player is shown inside the main form Frm_000 as an MDI child rather
                    ' than as a separate window.
                    frmAudioPlayer.TopLevel = False
                    frmAudioPlayer.MdiParent = Frm_000
                    frmAudioPlayer.Show()
                    frmAudioPlayer.StartUp(True)

                End If


                ' Both this form's cursor and the main form's cursor are reset, in the success
                ' path and in both error paths.
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow

                'Can not play the audio file. Audio file does not exists!
            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30043, Me.Text, Me, "")
            End If
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            'Er is geen audio fragment geselecteerd. Gelieve een audio fragment te selecteren in de lijst audio fragmenten.
            ErrorHandling(30157, Me.Text, Me, "")
        End If

    End Sub

    Private Sub btnAudioFragmentAfspelen_Click(sender As Object, e As EventArgs) Handles btnAudioFragmentAfspelen.Click
        DoPlayAudioFragment()
    End Sub

    ''' <summary>
    ''' The context-menu delete uses the same routine as the button, but unlike the button handler
    ''' it does not call InitializeBackGroundColorForListview afterwards.
    ''' </summary>
    Private Sub tsmiAudiofragmentVerwijderen_Click(sender As Object, e As EventArgs) Handles tsmiAudioFragmentVerwijderen.Click
        DoDeleteSelectedAudioFragment()
    End Sub
End Class
