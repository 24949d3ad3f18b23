' Fills and saves the album panel of this form, turning the typed artist, title, genre, label,
' quality and language into database IDs. subLocalGetGroupBoxAlbumData loads the controls. For a
' node not yet in the database it copies them from the private fields; for an existing node it
' reads them from the database once. It then checks that the artist, title and genre exist and
' marks any that do not in red. ProcessAlbumData resolves any IDs that are still 0, enforces the
' required fields and synchronises the Discogs state. It then inserts or updates the album, saves
' the credits and images, and marks the root tree node as existing. The confirm button relies on
' blAlbumSaveSucceeded, which ProcessAlbumData sets only after a full save, to decide whether to
' clear blAlbumInfoModified.
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the first node of this tree is used: it stands for the album, and its DatabaseState
    ''' chooses between insert and update.
    ''' </summary>
    Friend WithEvents trvwAlbum As System.Windows.Forms.TreeView
    Friend WithEvents cbAlbumTaal As System.Windows.Forms.ComboBox
    Friend WithEvents txtAlbumBestelNummer As System.Windows.Forms.TextBox
    Friend WithEvents txtAlbumJaar As System.Windows.Forms.TextBox
    Friend WithEvents txtAlbumOntvangstDatum As System.Windows.Forms.TextBox
    Friend WithEvents txtAlbumAanschafPrijs As System.Windows.Forms.TextBox
    Friend WithEvents txtAlbumAanschafDatum As System.Windows.Forms.TextBox
    Friend WithEvents rtxtAlbumInformatie As System.Windows.Forms.RichTextBox
    Friend WithEvents chkInVerzameling As System.Windows.Forms.CheckBox
    Friend WithEvents txtTrackArtist As System.Windows.Forms.TextBox
    Friend WithEvents txtTrackGenre As System.Windows.Forms.TextBox
    Friend WithEvents lstvwAlbumCredits As System.Windows.Forms.ListView

#Region " --- PRIVATE VARIABELEN --- "

    ''' <summary>
    ''' Shown after the medium type name in the label, and required to be above 0 for a save unless
    ''' the album is on hard disk or the scenario is A_12.
    ''' </summary>
    Private intMediumNummer As Integer
    Private intAlbumTitelID As Integer
    Private strAlbumTitel As String
    Private intAlbumGenreID As Integer
    Private intAlbumUitvoeringID As Integer
    Private strAlbumGenre As String
    Private strAlbumInformatie As String
    Private strAlbumJaar As String
    Private intTrackArtiestID As Integer
    Private intTrackGenreID As Integer
    Private intTrackTaalID As Integer
    Private intAlbumLabelID As Integer
    Private intAlbumTaalID As Integer
    Private intAlbumKwaliteitID As Integer
    ''' <summary>
    ''' Set on update to True when TBL_503 has no tracks for the album.
    ''' </summary>
    Private blIncompleet As Boolean
    ''' <summary>
    ''' Set on update to True when the album's MEDIUMTYPE_ID in TBL_502 is not 0.
    ''' </summary>
    Private blInVerzameling As Boolean
    Private intAlbumCreditVerzamelingID As Integer
    Private blAlbumIsHDA As Boolean
    Private strHDAPath As String
    ''' <summary>
    ''' Cleared at the end of every load and after a save that completed from the confirm button.
    ''' </summary>
    Private blAlbumInfoModified As Boolean
    Private intWinkelID As Integer
    Private intAlbumFilmID As Integer
    Private intUserRatingAlbum As Short
    Private strOldAlbumRTF As String
    ''' <summary>
    ''' Stops subLocalGetGroupBoxAlbumData from reading an existing album from the database a second
    ''' time.
    ''' </summary>
    Private blAlbumDetailsFetched As Boolean
    ''' <summary>
    ''' Set only at the very end of a successful ProcessAlbumData; the confirm button resets it
    ''' before each call.
    ''' </summary>
    Private blAlbumSaveSucceeded As Boolean

    Private MyAlbumArtistData As class_ArtistData
    ''' <summary>
    ''' True only while an existing album's details and credits are being loaded.
    ''' </summary>
    Private blInitializingAlbumData As Boolean
    ' Data of Discogs which must be internal: DiscogsID must be reset to NULL if discogs relation is removed.

    Private comMediumtype As ClassOfMediumType
    Private lstAlbumCredits As List(Of ClassTrackCredit)

    ''' <summary>
    ''' Passed to subSaveAlbumImageCollection after every successful save.
    ''' </summary>
    Private caicX As class_AlbumImageCollection

#End Region

    ''' <summary>
    ''' Loading runs first and the name, title and genre checks run after it, so the checks always
    ''' see the values just loaded, whichever branch ran.
    ''' </summary>
    Sub subLocalGetGroupBoxAlbumData(_TreeNode As cstmTreeNode)

        ' Any state other than EXISTING, such as CREATED, fills the controls from the private
        ' fields instead of the database.
        If Not _TreeNode.DatabaseState = cstmTreeNode.enumDatabaseState.EXISTING Then
            txtAlbumArtist.Text = MyAlbumArtistData.strArtist
            ' A Tag already set to "do_refresh" is left in place; otherwise the Tag keeps a copy
            ' of the text as it was loaded.
            If txtAlbumArtist.Tag <> "do_refresh" Then
                txtAlbumArtist.Tag = txtAlbumArtist.Text
            End If
            txtAlbumTitle.Text = strAlbumTitel
            txtAlbumTitle.Tag = txtAlbumTitle.Text
            txtAlbumGenre.Text = strAlbumGenre
            txtAlbumGenre.Tag = txtAlbumGenre.Text
            ' The text is read back from the control, so both fields hold exactly what the
            ' RichTextBox stores, which can differ from the assigned string.
            rtxtAlbumInformatie.Text = strAlbumInformatie
            strAlbumInformatie = rtxtAlbumInformatie.Text
            strOldAlbumRTF = rtxtAlbumInformatie.Text
            txtAlbumJaar.Text = strAlbumJaar
            ' The last entry of strScenario is the current scenario; in scenarios A_11 and A_12
            ' the medium label is left untouched.
            If Not strScenario(strScenario.Count - 1) = "A_11" And Not strScenario(strScenario.Count - 1) = "A_12" Then
                Dim _Mediumtype As String = comMediumtype.Name
                ' For example, medium "CD" with number 2 gives "CD 2", while "Harddisk" is shown
                ' without a number.
                Select Case _Mediumtype
                    Case "Harddisk"
                        lblAlbumMediumTypeEnNummer.Text = "Harddisk"
                    Case Else
                        lblAlbumMediumTypeEnNummer.Text = _Mediumtype & " " & intMediumNummer
                End Select
            End If
            ' We need to check/set the default language for the artist.
            ' The default language for the artist is not taken from ALBUM credit/language.
            Dim ArtistDefaults As New class_ArtistDefaultAttributes
            ' Defaults are looked up by artist name, with 0 passed as the ID.
            ArtistDefaults = ModDatabaseActions.funcGetArtistDefaultAttributes(0, MyAlbumArtistData.strArtist)

            ' When the artist defaults carry a language, that language replaces the album
            ' language, and the combo Tag takes a copy of it.
            If Not IsNothing(ArtistDefaults.intTaalID) Then
                intAlbumTaalID = ArtistDefaults.intTaalID
                cbAlbumTaal.Text = ArtistDefaults.strTaal
                cbAlbumTaal.Tag = cbAlbumTaal.Text
            End If
            ' A new album starts with an unknown Discogs state, and the Discogs tab is redrawn for
            ' it.
            dsCurrentDiscogsState = enumDiscogsState.Unknown
            subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)
            ' Only when album is a new album.
        ElseIf _TreeNode.DatabaseState = cstmTreeNode.enumDatabaseState.EXISTING Then
            ' Read as (blAlbumDetailsFetched = False) = True, so the block runs only while the
            ' details have not been fetched.
            If blAlbumDetailsFetched = False = True Then
                blInitializingAlbumData = True
                ' Details are loaded before the Discogs tab and the credits, because those steps
                ' use dsCurrentDiscogsState and intAlbumCreditVerzamelingID.
                subLocalGetAlbumDetails_2(_TreeNode.AlbumOrTrackID)
                subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)
                subGetAlbumOrTrackCredits(intAlbumCreditVerzamelingID, lstvwAlbumCredits, lstAlbumCredits, "ALBUM")
                subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)
                blAlbumDetailsFetched = True
                blInitializingAlbumData = False
            End If
            ' Runs on every call for an existing album, even when the details were already
            ' fetched.
            OpmaakTabControlAlbum("ALL")
        End If

        ' Check if Artist value and ID are compatible (artist must exists) and 
        ' set it red if no match is found.

        If Len(txtAlbumArtist.Text) > 0 And funcCheckArtistExistence(txtAlbumArtist.Text, pub_DB_Server_Type) = 0 Then
            ' VB's And evaluates both sides, so the existence check runs even for empty text.
            ' Empty text takes the Else branch and gets the ID and spelling that GetArtistID
            ' returns for an empty name.
            txtAlbumArtist.ForeColor = Color.Red
            MyAlbumArtistData.intArtistID = 0
        Else
            txtAlbumArtist.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            Dim _classArtist As New classTextboxSuggestionListArtist
            _classArtist = GetArtistID(txtAlbumArtist.Text, pub_DB_Server_Type)
            MyAlbumArtistData.intArtistID = _classArtist.ARTIEST_ID
            ' Replaces the typed name with the spelling returned by the lookup.
            txtAlbumArtist.Text = _classArtist.ARTIEST
        End If

        ' Check if Title value and ID are compatible (title must exists) and 
        ' set it red if no match is found.
        ' This check is needed if user creates a new title from within an
        ' album item.
        Dim _classtitle As New classTextboxSuggestionListTitle
        ' The title lookup always runs, whichever branch loaded the form.
        _classtitle = GetTitleID(txtAlbumTitle.Text, pub_DB_Server_Type)

        ' Only non-empty text with no match turns red. Empty text takes the Else branch, and the
        ' textbox is overwritten with whatever TITEL the lookup returns.
        If Len(txtAlbumTitle.Text) > 0 And _classtitle.TITEL_ID = 0 Then
            txtAlbumTitle.ForeColor = Color.Red
            intAlbumTitelID = 0
        Else
            txtAlbumTitle.Text = _classtitle.TITEL
            txtAlbumTitle.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            intAlbumTitelID = _classtitle.TITEL_ID
        End If

        ' Check if Genre value and ID are compatible (genre must exists) and 
        ' set it red if no match is found.
        ' This check is needed if user creates a new genre from within an
        ' album item.
        Dim _classGenre As New classTextboxSuggestionListGenre
        ' Genre lookup with 0 as its second argument; it follows the same red-or-accept rule as
        ' the title.
        _classGenre = GetGenreID(txtAlbumGenre.Text, 0, pub_DB_Server_Type)

        If Len(txtAlbumGenre.Text) > 0 And _classGenre.GENRE_ID = 0 Then
            txtAlbumGenre.ForeColor = Color.Red
            intAlbumGenreID = 0
        Else
            txtAlbumGenre.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            intAlbumGenreID = _classGenre.GENRE_ID
        End If
        ' Loading writes into the controls, so the modified flag is cleared last to keep the load
        ' from counting as a user edit.
        blAlbumInfoModified = False
    End Sub

    ''' <summary>
    ''' _Type selects whether the album controls ("Album") or the track controls ("Track") are
    ''' filled; any other value changes nothing.
    ''' </summary>
    Sub subLocalGetArtistGenreAndLanguage(_ArtistName As String, _Type As String)
        Dim qryResultaat As New mod_Query.qryOutputDataSet
        ' The name is wrapped in double quotes with inner quotes doubled, so Say "Hi" becomes "Say
        ' ""Hi""". TBL_108 RIGHT JOIN TBL_501 keeps rows that have no language, with TAAL_ID and
        ' TAAL null. The artist is matched through ALIAS_ARTIEST_ID.
        Dim strSQL As String = "SELECT TBL_101.ARTIEST_ID, " &
            "TBL_101.ARTIEST, " &
            "TBL_501.GENRE_ID, " &
            "TBL_501.TAAL_ID, " &
            "TBL_108.TAAL, " &
            "TBL_104.GENRE, " &
            "TBL_101.ARTIEST " &
            "FROM TBL_101 " &
            "INNER JOIN (TBL_104 " &
            "INNER JOIN (TBL_108 RIGHT JOIN TBL_501 " &
            "ON TBL_108.TAAL_ID = TBL_501.TAAL_ID) " &
            "ON TBL_104.GENRE_ID = TBL_501.GENRE_ID) " &
            "ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID " &
            "WHERE TBL_101.ARTIEST = """ & Replace(_ArtistName, """", """""") & """"

        ' qryGetDataSet reports 0 for success and 1 for a lost connection; 2 is handled by doing
        ' nothing.
        qryResultaat = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Frm_204.subLocalGetArtistGenreAndLanguage")

        Select Case qryResultaat.intReturnvalue
            Case 0
                If qryResultaat.dsResults.Tables(0).Rows.Count > 0 Then
                    ' With several rows, each row overwrites the artist. Genre and language come
                    ' from the first row only, because after that the textboxes are no longer
                    ' empty.
                    For Each drRow As DataRow In qryResultaat.dsResults.Tables(0).Rows
                        Select Case _Type
                            Case "Album"
                                MyAlbumArtistData.intArtistID = drRow.Item("ARTIEST_ID")
                                txtAlbumArtist.Text = drRow.Item("ARTIEST")
                                txtAlbumArtist.Tag = txtAlbumArtist.Text
                                txtAlbumArtist.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                                If txtAlbumGenre.Text.Length = 0 Then
                                    intAlbumGenreID = drRow.Item("GENRE_ID")
                                    txtAlbumGenre.Text = drRow.Item("GENRE")
                                    txtAlbumGenre.Tag = txtAlbumGenre.Text
                                    txtAlbumGenre.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                                End If
                                ' A null database field is DBNull.Value, not Nothing, so this test
                                ' passes for null languages; NZ_int and NZ_str then supply 0 and
                                ' "".
                                If cbAlbumTaal.Text.Length = 0 And Not IsNothing(drRow.Item("TAAL_ID")) Then
                                    intAlbumTaalID = NZ_int(drRow.Item("TAAL_ID"), 0)
                                    cbAlbumTaal.Text = NZ_str(drRow.Item("TAAL"), "")
                                    cbAlbumTaal.Tag = cbAlbumTaal.Text
                                End If
                            Case "Track"
                                intTrackArtiestID = drRow.Item("ARTIEST_ID")
                                txtTrackArtist.Text = drRow.Item("ARTIEST")
                                txtTrackArtist.Tag = txtTrackArtist.Text
                                txtTrackArtist.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                                ' When blGlobalWACCopyGenre is True, the track keeps its empty
                                ' genre rather than taking the artist's genre.
                                If txtTrackGenre.Text.Length = 0 And blGlobalWACCopyGenre = False Then
                                    intTrackGenreID = drRow.Item("GENRE_ID")
                                    txtTrackGenre.Text = drRow.Item("GENRE")
                                    txtTrackGenre.Tag = txtTrackGenre.Text
                                    txtTrackGenre.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                                End If
                                ' The same rule applies to the track language through
                                ' blGlobalWACCopyLanguage.
                                If cbTrackTaal.Text.Length = 0 And Not IsNothing(drRow.Item("TAAL_ID")) And blGlobalWACCopyLanguage = False Then
                                    intTrackTaalID = NZ_int(drRow.Item("TAAL_ID"), 0)
                                    cbTrackTaal.Text = NZ_str(drRow.Item("TAAL"), "")
                                    cbTrackTaal.Tag = cbTrackTaal.Text
                                End If
                        End Select
                    Next
                End If
                ' The dataset is disposed only on the success path.
                qryResultaat.dsResults.Dispose()

            Case 1
                ' Only a return value of 1 raises the global lost-connection flag.
                blDatabaseConnectionLost = True

            Case 2
        End Select
    End Sub

#Region " --- OUTPUT VALIDATIE --- "

    Private Sub txtAlbumJaar_Leave(sender As Object, e As EventArgs) Handles txtAlbumJaar.Leave
        ' The album year is normalised by ReturnJaar; unlike the track year, brackets are not
        ' stripped first.
        txtAlbumJaar.Text = ReturnJaar(txtAlbumJaar.Text, Me)
    End Sub

    Private Sub txtAlbumBestelNummer_Leave(sender As Object, e As EventArgs) Handles txtAlbumBestelNummer.Leave
        txtAlbumBestelNummer.Text = DoDeleteHaakje(txtAlbumBestelNummer.Text)
    End Sub

    Private Sub txtTrackJaar_Leave(sender As Object, e As EventArgs) Handles txtTrackJaar.Leave
        ' Brackets are removed before the year is normalised, so ReturnJaar sees the cleaned text.
        txtTrackJaar.Text = DoDeleteHaakje(txtTrackJaar.Text)
        txtTrackJaar.Text = ReturnJaar(txtTrackJaar.Text, Me)
    End Sub

    Private Sub txtTrackTrefwoord_Leave(sender As Object, e As EventArgs) Handles txtTrackTrefwoord.Leave
        txtTrackTrefwoord.Text = DoDeleteHaakje(txtTrackTrefwoord.Text)
        ' The conversion mode comes from the global keyword setting and is applied after bracket
        ' removal.
        txtTrackTrefwoord.Text = DoTekstConversie(txtTrackTrefwoord.Text, intGlobalTxtConvert_Track_Trefwoord)
    End Sub

    Private Sub txtTrackTijd_Leave(sender As Object, e As EventArgs) Handles txtTrackTijd.Leave
        txtTrackTijd.Text = DoDeleteHaakje(txtTrackTijd.Text)
        ' ReturnTrackTijd receives the text with brackets already removed.
        txtTrackTijd.Text = ReturnTrackTijd(txtTrackTijd.Text, Me)
    End Sub


#End Region

#Region " Confirm Boxes Album"

    ''' <summary>
    ''' Nothing is written unless artist, title and genre resolve to IDs above 0, the medium rule
    ''' holds and funcLocalCheckAttributesAlbum returns True. Discogs is synchronised before the
    ''' album record is saved.
    ''' </summary>
    Public Sub ProcessAlbumData(blShowConfirmation As Boolean)

        ' Ensure that all combo and suggestive listboxes are checked for valid values
        ' before creating or updating an album.

        '====================================================================================================================
        ' Processing of additional incl. Discogs data.
        '====================================================================================================================
        Dim blAlbumMarkedAsCollected As Boolean
        Dim blAlbumMarkedAsWanted As Boolean

        ' Any state not listed leaves both flags at their default of False.
        Select Case dsCurrentDiscogsState
            Case enumDiscogsState.Unknown
                blAlbumMarkedAsCollected = False
                blAlbumMarkedAsWanted = False
            Case enumDiscogsState.InCollection
                blAlbumMarkedAsCollected = True
                blAlbumMarkedAsWanted = False
            Case enumDiscogsState.Wanted
                blAlbumMarkedAsCollected = False
                blAlbumMarkedAsWanted = True
        End Select
        '====================================================================================================================

        Dim blProceed As Boolean

        ' When no album ID is known, the root node decides: CREATED keeps 0 so the album is
        ' inserted; any other state takes the node's ID so the album is updated.
        If intAlbumID = 0 Then
            Dim _TreeNode As cstmTreeNode = trvwAlbum.Nodes.Item(0)
            If _TreeNode.DatabaseState = cstmTreeNode.enumDatabaseState.CREATED Then
                intAlbumID = 0
            Else
                intAlbumID = _TreeNode.AlbumOrTrackID
            End If
        End If
        ' Validate album Artist exists.

        If MyAlbumArtistData.intArtistID = 0 Then
            ' Only IDs still at 0 are looked up from the text; an ID already set is kept even if
            ' its text has since changed.
            Dim _classArtist As New classTextboxSuggestionListArtist

            _classArtist = GetArtistID(txtAlbumArtist.Text, pub_DB_Server_Type)
            MyAlbumArtistData.intArtistID = _classArtist.ARTIEST_ID
        End If

        If intAlbumTitelID = 0 Then
            Dim _classtitle As New classTextboxSuggestionListTitle

            _classtitle = GetTitleID(txtAlbumTitle.Text, pub_DB_Server_Type)
            intAlbumTitelID = _classtitle.TITEL_ID
        End If

        If intAlbumGenreID = 0 Then
            Dim _classGenre As New classTextboxSuggestionListGenre
            _classGenre = GetGenreID(txtAlbumGenre.Text, 0, pub_DB_Server_Type)
            intAlbumGenreID = _classGenre.GENRE_ID
        End If

        If intAlbumLabelID = 0 Then
            Dim _classLabel As New classTextboxSuggestionListlabel

            _classLabel = funcGetlabelID(txtAlbumLabel.Text, pub_DB_Server_Type)
            intAlbumLabelID = _classLabel.LABEL_ID
        End If

        If intAlbumKwaliteitID = 0 Then
            Dim _classQuality As New classTextboxSuggestionListQuality
            _classQuality = GetQualityID(cbAlbumKwaliteit.Text, pub_DB_Server_Type)
            intAlbumKwaliteitID = _classQuality.QUALITY_ID
        End If

        ' A language ID below 1 is looked up when there is text, and set to 0 when there is none,
        ' so -1 with empty text becomes 0.
        If intAlbumTaalID < 1 And cbAlbumTaal.Text.Length > 0 Then
            Dim _classLanguage As New classTextboxSuggestionListLanguage
            _classLanguage = GetLanguageID(cbAlbumTaal.Text, pub_DB_Server_Type)
            intAlbumTaalID = _classLanguage.LANGUAGE_ID
        ElseIf intAlbumTaalID < 1 And cbAlbumTaal.Text.Length = 0 Then
            intAlbumTaalID = 0
        End If

        ' Example: artist 5, title 12 and genre 3 in scenario A_12 proceed regardless of medium.
        ' Elsewhere a medium type must be set, together with a number above 0 or the hard-disk
        ' flag.
        If (intAlbumTitelID > 0 And MyAlbumArtistData.intArtistID > 0) = True And intAlbumGenreID > 0 Then
            If strScenario(strScenario.Count - 1) = "A_12" Then
                blProceed = True
            ElseIf Not IsNothing(comMediumtype) And (intMediumNummer > 0 Or blAlbumIsHDA = True) Then
                blProceed = True
            Else
                blProceed = False
            End If
        Else
            blProceed = False
        End If

        If blProceed = True Then
            ' A further attribute check; a False result reports the same 30017 error as missing
            ' fields.
            Dim blCheckAttributes As Boolean = funcLocalCheckAttributesAlbum()

            If blCheckAttributes = True Then
                If dsCurrentDiscogsState = enumDiscogsState.InCollection Or dsCurrentDiscogsState = enumDiscogsState.Wanted Then
                    If intDiscogsID = 0 Or IsNothing(intDiscogsID) Then
                        ' A new Discogs ID is one above the current maximum in TBL_502, so a
                        ' maximum of 41 gives 42.
                        intDiscogsID = GetMax("DISCOGS_ID", "TBL_502", "") + 1
                    End If
                    ' The sync returns the table index, which is kept for later calls.
                    intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, intDiscogsReleaseCode, intDiscogsFolderID, intDiscogsInstanceID,
                                                   blAlbumMarkedAsCollected, blAlbumMarkedAsWanted, "CREATE", Me)
                Else
                    ' Removing the Discogs relation sets DISCOGS_ID in TBL_502 to NULL for this
                    ' album before the DELETE sync runs.
                    Dim strSQLUpdateDiscogsInfo As String = "UPDATE TBL_502 SET TBL_502.DISCOGS_ID = NULL WHERE TBL_502.ALBUM_ID = " & intAlbumID
                    qryRunSQL(strSQLUpdateDiscogsInfo, pub_DB_Server_Type, "Not specified")
                    intDiscogsID = 0 ' Important to set it to 0 and NOT to Nothing
                    intDiscogsTableIndex = 0
                    intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, intDiscogsReleaseCode, intDiscogsFolderID, intDiscogsInstanceID,
                                                    blAlbumMarkedAsCollected, blAlbumMarkedAsWanted, "DELETE", Me)
                End If

                If intAlbumID = 0 Then ' Artist Data, Title Data and Genre data all present so save album.
                    Dim lngTemp As Integer
                    ' A missing medium type is saved as type 0.
                    If IsNothing(comMediumtype) Then
                        lngTemp = 0
                    Else
                        lngTemp = comMediumtype.ID
                    End If

                    ' Returns the new album ID. The RTF text is stripped of brackets before it is
                    ' stored.
                    intAlbumID = DoSaveAlbumGegevens(intAlbumTitelID, MyAlbumArtistData.intArtistID, intAlbumGenreID, True, chkAlbumGeremasterd.Checked, chkInVerzameling.Checked, chkAlbumOngemasterd.Checked,
                                                       chkAlbum1.Checked, chkAlbum2.Checked, chkAlbum3.Checked, False, False, lngTemp, intMediumNummer, intAlbumLabelID, intAlbumKwaliteitID,
                                                       intAlbumCreditVerzamelingID, intAlbumFilmID, txtAlbumJaar.Text, txtAlbumAanschafDatum.Text, txtAlbumOntvangstDatum.Text, txtAlbumAanschafPrijs.Text, intWinkelID,
                                                       txtAlbumBestelNummer.Text, intAlbumUitvoeringID, txtAlbumLocatie.Text, intAlbumTaalID, DoDeleteHaakje(rtxtAlbumInformatie.Rtf), intUserRatingAlbum, intDiscogsID, txtAlbumOpnameDatum.Text, blAlbumIsHDA, strHDAPath)

                    ' Credits are saved only after the album ID exists. They are then copied to
                    ' the album's tracks and the credit list is refreshed, in that order.
                    subSaveAlbumOrTrackCredits(intAlbumID, intAlbumCreditVerzamelingID, lstAlbumCredits, "ALBUM")
                    subCopyAlbumCreditToAlbumTracks(lstAlbumCredits, intAlbumID)
                    subLocalUpdateAlbumCreditsAfterSaving()

                    ' Marking the root node EXISTING with the new ID makes the next save take the
                    ' update path.
                    Dim _TreeNode As cstmTreeNode = trvwAlbum.Nodes.Item(0)
                    _TreeNode.AlbumOrTrackID = intAlbumID
                    _TreeNode.DatabaseState = cstmTreeNode.enumDatabaseState.EXISTING
                    _TreeNode.ForeColor = Color.Green
                    _TreeNode.Text = txtAlbumArtist.Text & " - " & txtAlbumTitle.Text
                    _TreeNode.Artist = txtAlbumArtist.Text
                    _TreeNode.Title = txtAlbumTitle.Text
                    If blShowConfirmation = True Then
                        CustomMessagebox(Me.Text, Me, "Het album is succesvol opgeslagen.", enumButtonType.TypeOK, enumIconType.TypeInformation)
                    End If
                Else ' Update Album, Collection and Incomplete info after saving.
                    ' Check if album is part of a collection.
                    If Not DoLookUp("MEDIUMTYPE_ID", "TBL_502", "ALBUM_ID = " & intAlbumID) = 0 Then
                        ' These two flags are recalculated from the database before
                        ' subLocalUpdateAlbumGegevens runs.
                        blInVerzameling = True
                    Else
                        blInVerzameling = False
                    End If

                    ' Check if album is checked as being not completed.
                    If DoCount("TRACK_ID", "TBL_503", "ALBUM_ID = " & intAlbumID, pub_DB_Server_Type) > 0 Then
                        blIncompleet = False
                    Else
                        ' An album without any rows in TBL_503 counts as incomplete.
                        blIncompleet = True
                    End If
                    ' Update path: the album is updated, then credits go through the same three
                    ' steps as on insert.
                    subLocalUpdateAlbumGegevens()
                    subSaveAlbumOrTrackCredits(intAlbumID, intAlbumCreditVerzamelingID, lstAlbumCredits, "ALBUM")
                    subCopyAlbumCreditToAlbumTracks(lstAlbumCredits, intAlbumID)
                    subLocalUpdateAlbumCreditsAfterSaving()

                    Dim _TreeNode As cstmTreeNode = trvwAlbum.Nodes.Item(0)
                    _TreeNode.DatabaseState = cstmTreeNode.enumDatabaseState.EXISTING
                    _TreeNode.AlbumOrTrackID = intAlbumID
                    _TreeNode.Text = txtAlbumArtist.Text & " - " & txtAlbumTitle.Text
                    _TreeNode.ForeColor = Color.Green

                    If blShowConfirmation = True Then
                        CustomMessagebox(Me.Text, Me, "Het album is succesvol opgeslagen!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                    End If
                End If

                ' Save the image collection.

                subSaveAlbumImageCollection(intAlbumID, caicX)
                ' Reached only after the album, credits and images were all saved.
                blAlbumSaveSucceeded = True
            Else
                ErrorHandling(30017, Me.Text, Me, "")
            End If
        Else
            ' Missing artist, title, genre or medium ends here without any database writes.
            ErrorHandling(30017, Me.Text, Me, "")
        End If
    End Sub

    ''' <summary>
    ''' Saves the album with a confirmation message.
    ''' </summary>
    Private Sub btnAlbumBevestig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAlbumBevestig.Click

        ' Reset first, so a stale True from an earlier save cannot clear the modified flag.
        blAlbumSaveSucceeded = False
        ProcessAlbumData(True)
        ' ProcessAlbumData reports a failed validation through ErrorHandling and returns normally,
        ' so the modified flag is cleared only when the album was actually saved.
        If blAlbumSaveSucceeded = True Then
            blAlbumInfoModified = False
        End If
        ' Set whether or not the save succeeded, so the next load does not read the album from the
        ' database again and overwrite what is on screen.
        blAlbumDetailsFetched = True
    End Sub

#End Region

End Class
