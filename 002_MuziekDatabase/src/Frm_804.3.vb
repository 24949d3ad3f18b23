Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_804
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtArtiestFoto As System.Windows.Forms.TextBox
    Friend WithEvents txtAlbumFoto As System.Windows.Forms.TextBox

    'Menu Naamswijziging
#Region "Sub Load"
    Private Sub Frm_804_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'declarations
        Dim myReturnClassFormSizeAndPosition As New ClassFormSizeAndPosition

        'check if form dimensions are saved
        myReturnClassFormSizeAndPosition = funcGetFormSizeAndPosition(Me.Name, strHostnameCurrentSystem, strWindowsUser)

        'set form dimensions and position
        If myReturnClassFormSizeAndPosition.Height > 0 And myReturnClassFormSizeAndPosition.Width > 0 Then
            ' The size is restored only when both saved dimensions are positive.
            Me.Height = myReturnClassFormSizeAndPosition.Height
            Me.Width = myReturnClassFormSizeAndPosition.Width
        ElseIf myReturnClassFormSizeAndPosition.Height = -2 And myReturnClassFormSizeAndPosition.Width = -2 Then
            ' A saved height and width of -2 open the form maximised instead of at a stored size.
            Me.WindowState = FormWindowState.Maximized
        End If
        ' A -1 in either coordinate means no usable position, so the form is centred.
        If myReturnClassFormSizeAndPosition.Top = -1 Or myReturnClassFormSizeAndPosition.Left = -1 Then
            DoCenterForm(Me, False)
        Else
            Me.Top = myReturnClassFormSizeAndPosition.Top
            Me.Left = myReturnClassFormSizeAndPosition.Left
        End If

        '***********************************************************************************
        'Load settings 1: Naamswijziging, Import files
        LoadSettings1()
        'Load settings 2: Nieuwe Mp3's
        LoadSettings2()
        'Load settings 3: Backup
        LoadSettings3()
        'Load settings 5: Contact/Waarderingen
        LoadSettings5()
        'Load settings 6: Wissen dubbele waarden
        LoadSettings6()
        'Load settings 7, Nieuwe Mp3's: opties
        LoadSettings7()
        'Load settings 8, External AudioEditor
        LoadSettings8()


        'Load settings Muziekdatabase NOTE: moet na alle load settings aangeroepen worden!
        subLoadSettingMuziekDatabaseDesktop()
        '***********************************************************************************
        txtExternalAudioEditor.Text = strGlobalExternalAudioEditor
        'zet variabele op False
        blDoNotRebuildAlbumGallery = False

        txtAlbumFoto.Text = strGlobalFolderAlbumCover
        txtArtiestFoto.Text = strGlobalFolderArtistFoto
        txtLabelLogo.Text = strGlobalFolderlabelLogo
        txtBackups.Text = strGlobalBackUp_Location
        txtBestandsNaamImport.Text = strGlobalBNI_Location
        ' This box and the import box both start from strGlobalBNI_Location.
        txtDefaultFolder.Text = strGlobalBNI_Location
        txtAudioFragment.Text = strGlobalFoldersAudioSnippets

        '2019 Discogs
        pnlDiscogsRequest.Top = 4
        ' Both Discogs panels share the spot (4, 4). The visibility switch below decides which one
        ' shows.
        pnlDiscogsRequest.Left = 4
        pnlDiscogsIdentity.Top = 4
        pnlDiscogsIdentity.Left = 4
        strGlobalDiscogsUserName = My.Settings.discogs_account_username
        lblDiscogsIdentity.Text = strGlobalDiscogsUserName

        ' Without authorisation only the request panel shows, and only its get-code button starts
        ' enabled.
        If blGlobalDiscogsAuthorizedForAccount = False Then
            pnlDiscogsIdentity.Visible = False
            pnlDiscogsRequest.Visible = True
            btnDiscogsGetCode.Enabled = True
            txtDiscogsCode.Enabled = False
            btnDiscogsCheckCode.Enabled = False
        Else
            pnlDiscogsRequest.Visible = False
            pnlDiscogsIdentity.Visible = True
        End If

        '2021
        Dim kol As DataGridViewComboBoxColumn = dgvSpecialSections.Columns(2)
        ' Column 2 must be a combo box column for this conversion to succeed. With Sorted set, the
        ' items show alphabetically whatever order they are added in.
        kol.Items.Add("Uitvoering")
        kol.Items.Add("Taal")
        kol.Items.Add("Genre")
        kol.Items.Add("Kwaliteit")
        kol.Items.Add("Trefwoord")
        kol.Sorted = True

        lblInfoCopyURLToClipboard.Visible = False
        btnCopyURLToClipboard.Visible = False

        If blGlobalMediumnummerPerMediumtype Then
            rbMediumnummerStartWith1.Checked = True
        Else
            rbMediumnummerContinous.Checked = True
        End If
        txtLabelLogo.Text = strGlobalFolderlabelLogo
        chkConfirmOnClosingApp.Checked = blGlobalConfirmOnClosingApp
        chkResizeMainAlbumImage.Checked = blGlobalAutoResizeMainAlbumImage
        'combo tracknotation
        cbTrackNotation.Items.Add("Artiest - Titel (Uitvoering)")
        cbTrackNotation.Items.Add("Artiest - Titel [Uitvoering]")
        cbTrackNotation.Items.Add("Artiest - Titel - Uitvoering")
        cbTrackNotation.Items.Add("Artiest - Titel - (Uitvoering)")
        cbTrackNotation.Items.Add("Artiest - Titel - [Uitvoering]")
        cbTrackNotation.Items.Add("Titel - Artiest (Uitvoering)")
        cbTrackNotation.Items.Add("Titel - Artiest [Uitvoering]")
        cbTrackNotation.Items.Add("Titel - Artiest - Uitvoering")
        cbTrackNotation.Items.Add("Titel - Artiest - (Uitvoering)")
        cbTrackNotation.Items.Add("Titel - Artiest - [Uitvoering]")
        'combo birthday notation
        cbBirthdayNotation.Items.Add("Naam (leeftijd)") '0
        cbBirthdayNotation.Items.Add("Naam (geboortejaar, leeftijd)") '1
        cbBirthdayNotation.Items.Add("Naam (geboortejaar, jaar van overlijden, leeftijd)") '2
        cbBirthdayNotation.Items.Add("Naam (jaar van overlijden, leeftijd)") '3
        cbBirthdayNotation.Items.Add("Naam (jaar van overlijden, aantal jaar overleden)") '4
        cbBirthdayNotation.Items.Add("Naam (geboortejaar, jaar van overlijden, aantal jaar overleden)") '5
        ' An index outside -1 to 5 throws ArgumentOutOfRangeException.
        cbBirthdayNotation.SelectedIndex = intGlobalBirthdayNotation
        'combo deceased notation
        cbDeceasedNotation.Items.Add("Naam (leeftijd)") '0
        cbDeceasedNotation.Items.Add("Naam (geboortejaar, leeftijd)") '1
        cbDeceasedNotation.Items.Add("Naam (geboortejaar, jaar van overlijden, leeftijd)") '2
        cbDeceasedNotation.Items.Add("Naam (jaar van overlijden, leeftijd)") '3
        cbDeceasedNotation.Items.Add("Naam (jaar van overlijden, aantal jaar overleden)") '4
        cbDeceasedNotation.Items.Add("Naam (geboortejaar, jaar van overlijden, aantal jaar overleden)") '5
        cbDeceasedNotation.SelectedIndex = intGlobalDeceasedNotation

        ' This is set only after the list is filled. Valid values are -1 to 9.
        cbTrackNotation.SelectedIndex = intGlobalTrackNotation_Value

        If blGlobalUseGoogleLikeSearch Then
            rbSearchMethodGoogleLike.Checked = True
        Else
            rbSearchMethodDefault.Checked = True
        End If

        chkConcatArtistTitleVersionTrack.Checked = blGlobalConcatArtistTitleVersionTrack
        chkConcatArtistTitleVersionAlbum.Checked = blGlobalConcatArtistTitleVersionAlbum

        ' No items are added to this combo here, so the stored index must lie within its existing
        ' item count.
        cbDiscogsDownloadImages.SelectedIndex = intGlobalDiscogsDownloadImages

    End Sub

#End Region
#Region "Naam bronmappen"
    Private Sub btnToevoegenBronMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToevoegenBronMap.Click

        'Declarations
        Dim strMyPad As String
        Dim strMyDefaultPath As String = "C:"
        Dim intMyPad As Integer
        Dim blMyIfPadExist As Boolean
        Dim blMyStrpos As Boolean
        Dim dlgMyResult As DialogResult
        Dim lstAddNewBronPad As ListViewItem
        'default FolderBrowserDialog path
        FolderBrowserDialog1.SelectedPath = strMyDefaultPath
        'Get Folderbrowser description
        FolderBrowserDialog1.Description = "Selecteer de map die je als bronmap wil toevoegen."
        'Call Folderbrowser
        dlgMyResult = FolderBrowserDialog1.ShowDialog()
        ' A cancelled dialog leaves the path empty, so nothing is added.
        If dlgMyResult = Windows.Forms.DialogResult.OK Then
            'get path selected by user
            strMyPad = ReturnUniformPad(FolderBrowserDialog1.SelectedPath)
        Else
            strMyPad = ""
        End If

        If Len(strMyPad) > 0 Then
            'mypad bestaat
            blMyIfPadExist = False
            ' This is an exact text comparison against the path column (subitem 1).
            For intMyPad = 0 To lstvBronMappen.Items.Count - 1
                If lstvBronMappen.Items(intMyPad).SubItems(1).Text = strMyPad Then
                    blMyIfPadExist = True
                End If
            Next

            'check dubbele paden, is het nodig om controle op gelijke paden uit te voeren
            blMyStrpos = False
            For intMyPad = 0 To lstvBronMappen.Items.Count - 1
                ' InStr finds the new path when it contains a listed path as a substring. For
                ' example, with D:\Muziek listed, D:\Muziek\Pop is refused. An exact duplicate
                ' also matches here, which is why the duplicate flag is tested first below.
                If InStr(strMyPad, lstvBronMappen.Items(intMyPad).SubItems(1).Text) > 0 Then
                    blMyStrpos = True
                End If
            Next

            If blMyIfPadExist = False And blMyStrpos = False Then
                'Nieuwe bronmap toe te voegen
                'add a new SourceSource      
                lstAddNewBronPad = New ListViewItem
                ' New rows take the next 1-based priority number after the existing ones.
                lstAddNewBronPad.Text = lstvBronMappen.Items.Count + 1
                lstAddNewBronPad.SubItems.Add(strMyPad)
                ' The Tag holds a one-letter state, a bar, then the row's ID from character 3
                ' onward. "y|" marks a row added in this session, which has no ID yet; "z|" marks
                ' a saved row whose priority changed. The move and delete handlers rely on this
                ' layout.
                lstAddNewBronPad.Tag = "y|"
                lstvBronMappen.Items.AddRange(New ListViewItem() {lstAddNewBronPad})
                lstAddNewBronPad = Nothing

                'called to resize listview columns
                OpmaakListViewBronMappen()
            Else
                ' The exact-duplicate message (30005) takes precedence, because an identical path
                ' also sets blMyStrpos.
                If blMyIfPadExist = True Then
                    '30005: Dubbele waarden
                    ErrorHandling(30005, Me.Text, Me, "")
                ElseIf blMyIfPadExist = False And blMyStrpos = True Then
                    '30012: Map niet toevoegen (bevat een reeds toegevoegde map)
                    ErrorHandling(30012, Me.Text, Me, "")
                End If
            End If
        End If

        'alle posities ordenenen
        For intMyPad = 0 To lstvBronMappen.Items.Count - 1
            ' Rows whose shown number no longer matches their position are renumbered from 1;
            ' saved rows are re-tagged "z|", keeping the ID from character 3. This runs even when
            ' the dialog was cancelled.
            If lstvBronMappen.Items(intMyPad).SubItems(0).Text <> intMyPad + 1 Then
                lstvBronMappen.Items(intMyPad).SubItems(0).Text = intMyPad + 1
                'tag veld waarde veranderen
                If Mid(lstvBronMappen.Items(intMyPad).Tag, 1, 1) <> "y" Then
                    lstvBronMappen.Items(intMyPad).Tag = "z|" + Mid(lstvBronMappen.Items(intMyPad).Tag, 3)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opening the list restores all genres, sorted by name, and widens the drop-down to fit.
    ''' </summary>
    Private Sub cbStandaardGenreArtiest_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbStandaardGenreArtiest.DropDown

        'Aanzicht - Poiter verandert in 'wait'
        Cursor = Cursors.WaitCursor
        'Declarations
        Dim StrSQL As String
        'Call SQL/check if ComboBox have any item         
        If cbStandaardGenreArtiest.Items.Count < DoCount("GENRE_ID", "TBL_104", "", pub_DB_Server_Type) Then
            'Clean up - ComboBox clear
            cbStandaardGenreArtiest.Items.Clear()

            'Define SQL query
            StrSQL = "SELECT TBL_104.GENRE FROM TBL_104 ORDER BY TBL_104.GENRE"
            'Call
            DoFillComboBox(cbStandaardGenreArtiest, StrSQL, False)

        End If

        'Adjust Dropdown Width
        DoAdjustDropDownWidth(cbStandaardGenreArtiest, Me)

        'Aanzicht - Poiter verandert terug in 'default'
        Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Opening the list restores all genres, sorted by name, and widens the drop-down to fit. It
    ''' reloads only when the combo holds fewer items than TBL_104 has rows.
    ''' </summary>
    Private Sub cbStandaardGenreTrack_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbStandaardGenreTrack.DropDown

        'Aanzicht - Poiter verandert in 'wait'
        Cursor = Cursors.WaitCursor
        'Declarations
        Dim StrSQL As String
        'Call SQL         
        If cbStandaardGenreTrack.Items.Count < DoCount("GENRE_ID", "TBL_104", "", pub_DB_Server_Type) Then
            'Clean up - ComboBox clear
            cbStandaardGenreTrack.Items.Clear()
            'Define SQL query
            StrSQL = "SELECT TBL_104.GENRE FROM TBL_104 ORDER BY TBL_104.GENRE"
            'Call
            DoFillComboBox(cbStandaardGenreTrack, StrSQL, False)
        End If

        'Adjust Dropdown Width
        DoAdjustDropDownWidth(cbStandaardGenreTrack, Me)

        'Aanzicht - Poiter verandert terug in 'default'
        Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Resolves the typed track genre to intGlobalHDA_TrackGenreID. A known genre is taken as
    ''' stored. An unknown one is either created on confirmation or replaced by the genre of the
    ''' current ID.
    ''' </summary>
    Private Sub cbStandaardGenreTrack_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbStandaardGenreTrack.Leave

        'Control - als veld in combobox leeg is, geen verdere controle's doen
        If Len(cbStandaardGenreTrack.Text) > 0 Then
            'Clean up - delete useless words from string
            cbStandaardGenreTrack.Text = DoDeleteHaakje(cbStandaardGenreTrack.Text)
            'Declarations
            Dim myReturnClass As New classTextboxSuggestionListGenre
            'the genre selected or typed in exists? 
            myReturnClass = GetGenreID(cbStandaardGenreTrack.Text, 0, pub_DB_Server_Type)

            ' GetGenreID returns 0 when no genre matches the cleaned text.
            If Not myReturnClass.GENRE_ID = 0 Then
                'Genre ID - Retrieve id and put into variable
                intGlobalHDA_TrackGenreID = myReturnClass.GENRE_ID
                ' Shows the genre exactly as stored, replacing the user's spelling.
                cbStandaardGenreTrack.Text = myReturnClass.GENRE
            Else
                'Convert text - strText
                cbStandaardGenreTrack.Text = DoTekstConversie(cbStandaardGenreTrack.Text, intGlobalTxtConvert_Track_Genre)
                'Control - does the string existing in the tblGenre? Yes
                If Mod_Foutafhandeling.CustomMessagebox(Text, Me, "Het genre" + vbNewLine + cbStandaardGenreTrack.Text + vbNewLine + "bestaat niet, wil je dit genre toevoegen?",
                                                          enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                    'call function to create a new genre                     
                    'convert text - strText
                    'function creates a new genre and get the genre id 
                    intGlobalHDA_TrackGenreID = funcCreateGenre(DoTekstConversie(cbStandaardGenreTrack.Text, intGlobalTxtConvert_Track_Genre))
                Else
                    'get genre
                    cbStandaardGenreTrack.Text = GetGenre(intGlobalHDA_TrackGenreID, pub_DB_Server_Type)
                End If 'end - control 2nd - create genre
            End If    'end - control - does the string existing in the tblGenre? 
        Else
            ' Empty text means no default track genre, stored as ID 0.
            intGlobalHDA_TrackGenreID = 0
        End If

    End Sub

    ''' <summary>
    ''' Resolves the typed artist genre to intGlobalHDA_ArtiestGenreID, using the same rules as the
    ''' track genre. Declining to create a new genre puts back the genre of the current ID.
    ''' </summary>
    Private Sub cbStandaardGenreArtiest_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbStandaardGenreArtiest.Leave

        'Control - als veld in combobox leeg is, geen verdere controle's doen
        If Len(cbStandaardGenreArtiest.Text) > 0 Then
            'Clean up - delete useless words from string
            cbStandaardGenreArtiest.Text = DoDeleteHaakje(cbStandaardGenreArtiest.Text)

            'Declarations
            Dim myReturnClass As New classTextboxSuggestionListGenre
            'the genre selected or typed in exists? 
            myReturnClass = GetGenreID(cbStandaardGenreArtiest.Text, 0, pub_DB_Server_Type)

            ' GetGenreID returns 0 when no genre matches the cleaned text.
            If Not myReturnClass.GENRE_ID = 0 Then
                intGlobalHDA_ArtiestGenreID = myReturnClass.GENRE_ID
                ' Shows the genre exactly as stored, replacing the user's spelling.
                cbStandaardGenreArtiest.Text = myReturnClass.GENRE
            Else
                'Convert text - strText
                cbStandaardGenreArtiest.Text = DoTekstConversie(cbStandaardGenreArtiest.Text, intGlobalTxtConvert_Artist_ArtistGenre)
                'Control - does the string existing in the tblGenre? Yes
                If Mod_Foutafhandeling.CustomMessagebox(Text, Me, "Het genre" + vbNewLine + cbStandaardGenreArtiest.Text + vbNewLine + "bestaat niet, wil je dit genre toevoegen?",
                                                          enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                    'call function to create a new genre                     
                    'convert text - strText
                    'function creates a new genre and get the genre id 
                    intGlobalHDA_ArtiestGenreID = funcCreateGenre(DoTekstConversie(cbStandaardGenreArtiest.Text, intGlobalTxtConvert_Artist_ArtistGenre))
                Else
                    'get genre
                    cbStandaardGenreArtiest.Text = GetGenre(intGlobalHDA_ArtiestGenreID, pub_DB_Server_Type)
                End If 'end - control 2nd - create genre
            End If    'end - control - does the string existing in the tblGenre? 
        Else
            ' Empty text means no default artist genre, stored as ID 0.
            intGlobalHDA_ArtiestGenreID = 0
        End If

    End Sub

    Private Sub cbStandaardGenreTrack_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbStandaardGenreTrack.TextChanged

        ' The filter query runs only when the text is exactly one character long. Further typing
        ' does not query again, so the list keeps the genres starting with that first letter.
        If Len(cbStandaardGenreTrack.Text) = 1 Then
            'Aanzicht - Poiter verandert in 'wait'
            Cursor = Cursors.WaitCursor
            'Declarations
            Dim StrSQL As String
            'Call SQL 
            'Define SQL query 
            StrSQL = "SELECT TBL_104.GENRE FROM TBL_104 WHERE TBL_104.GENRE LIKE """ + DoDeleteHaakje(cbStandaardGenreTrack.Text) + "%"" ORDER BY TBL_104.GENRE"
            'Call
            DoFillComboBox(cbStandaardGenreTrack, StrSQL, True)

            'Aanzicht - Poiter verandert terug in 'default'
            Cursor = Cursors.Arrow
        End If

    End Sub

    Private Sub cbStandaardGenreArtiest_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbStandaardGenreArtiest.TextChanged

        ' The filter query runs only when the text is exactly one character long, loading the
        ' genres that start with that character. Longer text does not re-query.
        If Len(cbStandaardGenreArtiest.Text) = 1 Then
            'Aanzicht - Poiter verandert in 'wait'
            Cursor = Cursors.WaitCursor
            'Declarations
            Dim StrSQL As String
            'Call SQL 
            'Define SQL query 
            StrSQL = "SELECT TBL_104.GENRE FROM TBL_104 WHERE TBL_104.GENRE LIKE """ + DoDeleteHaakje(cbStandaardGenreArtiest.Text) + "%"" ORDER BY TBL_104.GENRE"
            'Call
            DoFillComboBox(cbStandaardGenreArtiest, StrSQL, True)

            'Aanzicht - Poiter verandert terug in 'default'
            Cursor = Cursors.Arrow
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected folder one place up. The top row stays where it is and is simply
    ''' reselected.
    ''' </summary>
    Private Sub btnPrioOmhoog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrioOmhoog.Click

        'Declarations
        Dim intMyVolgNr As Integer 'Volgnummer

        ' The index is read before the item is removed, because removal shifts the indices.
        If lstvBronMappen.SelectedItems.Count > 0 Then
            'Save selected - volgnummer
            Dim intMySelected As Integer = lstvBronMappen.SelectedIndices(0) 'index selected
            'New volgnummer 
            Dim intMySelectedMinus As Integer = intMySelected - 1
            'Save selected - listviewitem
            Dim lstItem As ListViewItem = lstvBronMappen.SelectedItems(0)

            'Control - new prio (not les 0.)
            If intMySelectedMinus > -1 Then

                'Remove selected - listviewitem
                lstvBronMappen.Items.Remove(lstItem)


                'Add listviewitem
                lstvBronMappen.Items.Insert(intMySelectedMinus, lstItem)

                'alle posities ordenenen
                For intMyVolgNr = 0 To lstvBronMappen.Items.Count - 1
                    lstvBronMappen.Items(intMyVolgNr).Text = intMyVolgNr + 1
                    'controle of het tag-veld start met een y
                    'zo ja dan neem je aan dat dit een nieuw toegevoegde bronmap is
                    If Mid(lstvBronMappen.Items(intMyVolgNr).Tag, 1, 1) <> "y" Then
                        lstvBronMappen.Items(intMyVolgNr).Tag = "z|" + Mid(lstvBronMappen.Items(intMyVolgNr).Tag, 3)
                    End If
                Next

                'Geselecteerd item
                lstvBronMappen.Items(intMySelectedMinus).Selected = True
                'Focus listview
                lstvBronMappen.Focus()
            Else
                'Geselecteerd item 
                lstvBronMappen.Items(intMySelected).Selected = True
                'Focus listview
                lstvBronMappen.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Moves the selected folder one place down. The last row stays where it is and is simply
    ''' reselected.
    ''' </summary>
    Private Sub btnPrioOmlaag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrioOmlaag.Click

        'Declarations
        Dim intMyVolgNr As Integer 'Volgnummer

        If lstvBronMappen.SelectedItems.Count > 0 Then

            'Save selected - volgnummer
            Dim intMySelected As Integer = lstvBronMappen.SelectedIndices(0) 'index selected
            'New volgnummer
            Dim intMySelectedPlus As Integer = intMySelected + 1
            'Save selected - listviewitem
            Dim lstItem As ListViewItem = lstvBronMappen.SelectedItems(0)

            'Control - new prio (not higher than max list) 
            If intMySelectedPlus < lstvBronMappen.Items.Count Then
                'Remove selected - listviewitem
                lstvBronMappen.Items.Remove(lstItem)

                'Add listviewitem
                lstvBronMappen.Items.Insert(intMySelectedPlus, lstItem)

                'alle posities ordenenen
                For intMyVolgNr = 0 To lstvBronMappen.Items.Count - 1
                    lstvBronMappen.Items(intMyVolgNr).Text = intMyVolgNr + 1
                    'controle of het tag-veld start met een y
                    'zo ja dan neem je aan dat dit een nieuw toegevoegde bronmap is
                    If Mid(lstvBronMappen.Items(intMyVolgNr).Tag, 1, 1) <> "y" Then
                        lstvBronMappen.Items(intMyVolgNr).Tag = "z|" + Mid(lstvBronMappen.Items(intMyVolgNr).Tag, 3)
                    End If
                Next

                'Back to the past : enable item selected
                lstvBronMappen.Items(intMySelectedPlus).Selected = True
                'Focus listview
                lstvBronMappen.Focus()
            Else
                'Back to the past: enable item selected
                lstvBronMappen.Items(intMySelected).Selected = True
                'Focus listview
                lstvBronMappen.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Sizes column 0 to its header and gives column 1 the rest of the client width. With an empty
    ''' list, a temporary row with text in the window colour is added for the sizing step, then
    ''' cleared, so the list ends empty again.
    ''' </summary>
    Sub OpmaakListViewBronMappen()

        If lstvBronMappen.Items.Count > 0 Then
            'Position 1 - Width number/position
            lstvBronMappen.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
            'Position 2 - Width link               
            lstvBronMappen.Columns(1).Width = lstvBronMappen.ClientSize.Width - lstvBronMappen.Columns(0).Width
        Else
            'Definition new listviewitem
            Dim intMyItem As New ListViewItem
            'Transparant color                     
            intMyItem.BackColor = Color.FromKnownColor(KnownColor.Window)
            'Transparant color text
            intMyItem.ForeColor = Color.FromKnownColor(KnownColor.Window)

            'Add column - Link - position 1
            intMyItem.Text = "1"
            'Add column - Link - position 2
            intMyItem.SubItems.Add("")

            'Add listviewitems
            lstvBronMappen.Items.AddRange(New ListViewItem() {intMyItem})
            intMyItem = Nothing

            'Position 1 - Width number/position
            lstvBronMappen.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
            'Position 2 - Width link               
            lstvBronMappen.Columns(1).Width = lstvBronMappen.ClientSize.Width - lstvBronMappen.Columns(0).Width

            'Remove column - Link
            lstvBronMappen.Items.Clear()
        End If
    End Sub

    Private Sub btnVerwijderenBronMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerwijderenBronMap.Click

        'Declarations
        Dim intMyVolgNr As Integer 'Volgnummer
        Dim intTeller As Integer 'Counter

        ' With nothing selected, message 30013 is shown.
        If lstvBronMappen.SelectedItems.Count > 0 Then

            'Control - if new added and not saved -> urgent remove item 
            If Mid(lstvBronMappen.SelectedItems(0).Tag, 1, 1) = "y" Then

                'urgent remove item in Listview
                lstvBronMappen.SelectedItems(0).Remove()

                'Enabling - first item listview
                If lstvBronMappen.Items.Count > 0 Then
                    ' The first remaining row is selected so the next click has a target.
                    lstvBronMappen.Items(0).Selected = True
                End If

            Else

                'Declarations
                intTeller = 0

                'Control - if listviewitem(s) > 1
                If lstvBronMappen.SelectedItems.Count > 0 Then

                    'Control if selected source path exists/is not used elsewhere
                    If DoCheckIfBronMapIsUsed(lstvBronMappen.SelectedItems(0).SubItems(1).Text) = False Then

                        'Save ID in array - intMyDeletedBronMappen
                        Do Until intMyDeletedBronMappen(intTeller) = 0 Or intTeller = 100

                            'Counter
                            intTeller = intTeller + 1

                        Loop

                        'ID - Save the id in array
                        intMyDeletedBronMappen(intTeller) = Mid(lstvBronMappen.SelectedItems(0).Tag, 3)

                        'Remove item from listview
                        lstvBronMappen.SelectedItems(0).Remove()

                        'Enabling - first item listview
                        If lstvBronMappen.Items.Count > 0 Then
                            lstvBronMappen.Items(0).Selected = True
                        End If

                        'arrange prio
                        'alle posities ordenenen
                        For intMyVolgNr = 0 To lstvBronMappen.Items.Count - 1
                            If lstvBronMappen.Items(intMyVolgNr).SubItems(0).Text <> intMyVolgNr + 1 Then
                                lstvBronMappen.Items(intMyVolgNr).SubItems(0).Text = intMyVolgNr + 1
                                'tag veld messagebox waarde veranderen
                                If Mid(lstvBronMappen.Items(intMyVolgNr).Tag, 1, 1) <> "y" Then
                                    lstvBronMappen.Items(intMyVolgNr).Tag = "z|" + Mid(lstvBronMappen.Items(intMyVolgNr).Tag, 3)
                                End If
                            End If
                        Next

                        'called to resize listview columns
                        OpmaakListViewBronMappen()

                    Else
                        '30036:Map kan niet verwijderd worden aangezien het pad op andere plaatsen gebruikt wordt. Pas eerst de gebruik aan.
                        ErrorHandling(30036, Me.Text, Me, "")
                    End If

                End If
            End If
        Else
            '30013:Geen mapnaam geselecteerd voor wijziging
            ErrorHandling(30013, Me.Text, Me, "")
        End If
    End Sub

#End Region

End Class
