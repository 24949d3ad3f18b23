' Copies global settings into this form's controls and writes them back. LoadSettings6,
' LoadSettings7, LoadSettings8 and subLoadSettingMuziekDatabaseDesktop fill controls from globals,
' while subSaveSettingMuziekDatabaseDesktop and SaveSettings1 read controls into globals. Numeric
' codes (picture sizes 0–2, refresh interval 0–3) and the Dutch combo texts are translated in both
' directions, so each load mapping must stay in step with its save mapping. The desktop save
' compares the new gallery values with the older values held in intPictureboxSizeAlbumOld,
' blGalleryActivatedAlbumOld and their artist counterparts. Those values must therefore hold the
' pre-edit state before saving, or the rebuild flags come out wrong.
Partial Public Class Frm_804
    Inherits Form

    ''' <summary>
    ''' Set only by subSaveSettingMuziekDatabaseDesktop: True means the album gallery's size and
    ''' shown state changed in no way that calls for a rebuild.
    ''' </summary>
    Dim blDoNotRebuildAlbumGallery As Boolean
    ''' <summary>
    ''' The artist counterpart of blDoNotRebuildAlbumGallery, decided by the same rules in
    ''' subSaveSettingMuziekDatabaseDesktop.
    ''' </summary>
    Dim blDoNotRebuildArtistGallery As Boolean

    ''' <summary>
    ''' Its full text is written to chrGlobalACY_AutoCompleteYearChar in SaveSettings1, paired with
    ''' chkJaarAanvullen.
    ''' </summary>
    Friend WithEvents txtJaarAanvullenChar As TextBox
    Friend WithEvents chkJaarAanvullen As CheckBox
    ''' <summary>
    ''' These 27 combo boxes each mirror the strGlobalModifyMultipleTracks_ global of the same
    ''' suffix, and LoadSettings7 fills them one to one.
    ''' </summary>
    Friend WithEvents cbModifyMultipleTracks_UITVOERING As ComboBox
    Friend WithEvents cbModifyMultipleTracks_EIGENSCHIJF As ComboBox
    Friend WithEvents cbModifyMultipleTracks_CHECK5 As ComboBox
    Friend WithEvents cbModifyMultipleTracks_CHECK4 As ComboBox
    Friend WithEvents cbModifyMultipleTracks_CHECK3 As ComboBox
    Friend WithEvents cbModifyMultipleTracks_CHECK2 As ComboBox
    Friend WithEvents cbModifyMultipleTracks_CHECK1 As ComboBox
    Friend WithEvents cbModifyMultipleTracks_TRACKINFO As ComboBox
    Friend WithEvents cbModifyMultipleTracks_AUDIOFRAGMENTEN As ComboBox
    Friend WithEvents cbModifyMultipleTracks_TRACKCREDITS As ComboBox
    Friend WithEvents cbModifyMultipleTracks_MUZIEKUITGEVER As ComboBox
    Friend WithEvents cbModifyMultipleTracks_WAARDERING As ComboBox
    Friend WithEvents cbModifyMultipleTracks_SINGLEVERSIE As ComboBox
    Friend WithEvents cbModifyMultipleTracks_ONGEMASTERD As ComboBox
    Friend WithEvents cbModifyMultipleTracks_GEREMASTERD As ComboBox
    Friend WithEvents cbModifyMultipleTracks_NUMMER1 As ComboBox
    Friend WithEvents cbModifyMultipleTracks_OUTRO As ComboBox
    Friend WithEvents cbModifyMultipleTracks_INTRO As ComboBox
    Friend WithEvents cbModifyMultipleTracks_FILM_TV_MUSICAL As ComboBox
    Friend WithEvents cbModifyMultipleTracks_COVER As ComboBox
    Friend WithEvents cbModifyMultipleTracks_TAAL As ComboBox
    Friend WithEvents cbModifyMultipleTracks_TREFWOORD As ComboBox
    Friend WithEvents cbModifyMultipleTracks_JAAR As ComboBox
    Friend WithEvents cbModifyMultipleTracks_GENRE As ComboBox
    Friend WithEvents cbModifyMultipleTracks_COMPONIST As ComboBox
    Friend WithEvents cbModifyMultipleTracks_ARTIEST As ComboBox
    Friend WithEvents cbModifyMultipleTracks_TITEL As ComboBox

    Public Sub LoadSettings6()
        ' The expanded option is only meaningful while clustering is on, so its stored value is
        ' shown only in that case.
        ChkClusterIdentitalTracks.Checked = blGlobalClusterIdenticalTracks

        If ChkClusterIdentitalTracks.Checked = True Then
            ChkClusterIdentitalTracksExpanded.Checked = blGlobalClusterIdenticalTracksExpanded
            ChkClusterIdentitalTracksExpanded.Enabled = True
        Else
            ' With clustering off, the box is cleared and disabled whatever
            ' blGlobalClusterIdenticalTracksExpanded holds, so the display can differ from the
            ' stored flag.
            ChkClusterIdentitalTracksExpanded.Checked = False
            ChkClusterIdentitalTracksExpanded.Enabled = False
        End If

        chkWizardAddCopyKwaliteit.Checked = blGlobalWACCopyQuality
        chkWizardAddCopyGenre.Checked = blGlobalWACCopyGenre
        chkWizardAddCopyTaal.Checked = blGlobalWACCopyLanguage
        chkWizardAddCopyJaar.Checked = blGlobalWACCopyYear
        chkWizardAddCopyGeremasterd.Checked = blGlobalWACCopyRemastered
        chkWizardAddCopyOngemasterd.Checked = blGlobalWACCopyUnmastered
        chkWizardAddCopyUitvoering.Checked = blGlobalWACCopyUitvoering
    End Sub
    ''' <summary>
    ''' Assigns each stored string to the combo's Text property rather than selecting a list item.
    ''' </summary>
    Public Sub LoadSettings7()
        cbModifyMultipleTracks_ARTIEST.Text = strGlobalModifyMultipleTracks_ARTIEST
        cbModifyMultipleTracks_TITEL.Text = strGlobalModifyMultipleTracks_TITEL
        cbModifyMultipleTracks_UITVOERING.Text = strGlobalModifyMultipleTracks_UITVOERING
        cbModifyMultipleTracks_COMPONIST.Text = strGlobalModifyMultipleTracks_COMPONIST
        cbModifyMultipleTracks_GENRE.Text = strGlobalModifyMultipleTracks_GENRE
        cbModifyMultipleTracks_JAAR.Text = strGlobalModifyMultipleTracks_JAAR
        cbModifyMultipleTracks_TREFWOORD.Text = strGlobalModifyMultipleTracks_TREFWOORD
        cbModifyMultipleTracks_TAAL.Text = strGlobalModifyMultipleTracks_TAAL
        cbModifyMultipleTracks_COVER.Text = strGlobalModifyMultipleTracks_COVER
        cbModifyMultipleTracks_FILM_TV_MUSICAL.Text = strGlobalModifyMultipleTracks_FILM_TV_MUSICAL
        cbModifyMultipleTracks_INTRO.Text = strGlobalModifyMultipleTracks_INTRO
        cbModifyMultipleTracks_OUTRO.Text = strGlobalModifyMultipleTracks_OUTRO
        cbModifyMultipleTracks_NUMMER1.Text = strGlobalModifyMultipleTracks_NUMMER1
        cbModifyMultipleTracks_GEREMASTERD.Text = strGlobalModifyMultipleTracks_GEREMASTERD
        cbModifyMultipleTracks_ONGEMASTERD.Text = strGlobalModifyMultipleTracks_ONGEMASTERD
        cbModifyMultipleTracks_SINGLEVERSIE.Text = strGlobalModifyMultipleTracks_SINGLEVERSIE
        cbModifyMultipleTracks_CHECK1.Text = strGlobalModifyMultipleTracks_CHECK1
        cbModifyMultipleTracks_CHECK2.Text = strGlobalModifyMultipleTracks_CHECK2
        cbModifyMultipleTracks_CHECK3.Text = strGlobalModifyMultipleTracks_CHECK3
        cbModifyMultipleTracks_CHECK4.Text = strGlobalModifyMultipleTracks_CHECK4
        cbModifyMultipleTracks_CHECK5.Text = strGlobalModifyMultipleTracks_CHECK5
        cbModifyMultipleTracks_WAARDERING.Text = strGlobalModifyMultipleTracks_WAARDERING
        cbModifyMultipleTracks_EIGENSCHIJF.Text = strGlobalModifyMultipleTracks_EIGENSCHIJF
        cbModifyMultipleTracks_MUZIEKUITGEVER.Text = strGlobalModifyMultipleTracks_MUZIEKUITGEVER
        cbModifyMultipleTracks_TRACKCREDITS.Text = strGlobalModifyMultipleTracks_TRACKCREDITS
        cbModifyMultipleTracks_AUDIOFRAGMENTEN.Text = strGlobalModifyMultipleTracks_AUDIOFRAGMENTEN
        cbModifyMultipleTracks_TRACKINFO.Text = strGlobalModifyMultipleTracks_TRACKINFO
    End Sub
    ''' <summary>
    ''' Fills the file-name import controls and rebuilds the special-sections list and grid from the
    ''' packed string strGlobalBNI_SpecialSections.
    ''' </summary>
    Public Sub LoadSettings8()
        Dim intColumnIndex As Short = 0

        txtSectionSeparator.Text = strGlobalBNI_SectionDiscriminator
        txtDefaultFolder.Text = strGlobalBNI_Location
        ' The same stored location feeds both the default-folder box and the import file-name box.
        txtBestandsNaamImport.Text = strGlobalBNI_Location
        txtOffsetBegin.Text = CStr(dbGlobalBNI_OffsetStart)
        txtOffsetEinde.Text = CStr(dbGlobalBNI_OffsetEnd)

        ' Any value other than 1, including 0, selects the second sequence.
        If intGlobalBNI_ImportSequence = 1 Then
            rbVolgorde1.Checked = True
        Else
            rbVolgorde2.Checked = True
        End If

        ' The list is emptied before parsing so repeated loads do not append duplicate entries to
        ' it.
        lstGlobalBNISpecialSections.Clear()

        ' The parser reads six characters per entry, with start char, end char and field digit at
        ' offsets 1, 3 and 5, and three "^" per entry. Example: "(^)^1^[^]^3^" has six carets,
        ' giving 2 entries: "(" ")" Uitvoering and "[" "]" Genre.
        If strGlobalBNI_SpecialSections.Length > 0 Then
            ' The division yields a Double and CShort rounds it, so a caret count that is not a
            ' multiple of three rounds to the nearest whole entry count (4 gives 1, 5 gives 2).
            Dim intCount As Short = CShort(MuziekDatabase.Functions.ns_Functions.DoCountCharOccurences(strGlobalBNI_SpecialSections, "^") / 3)
            ' With zero entries intCounter is -1, and the loop 0 To -1 runs no times.
            Dim intCounter As Short = intCount - 1

            For intSpecialSectionsCounter As Short = 0 To intCounter
                Dim objNewListItem As New ClassFileNameImportSpecialSections

                ' Mid is 1-based: entry n starts at position n*6+1, so entry 1 reads positions 7,
                ' 9 and 11.
                objNewListItem.chrStart = CChar(Mid(strGlobalBNI_SpecialSections, intSpecialSectionsCounter * 6 + 1, 1))
                objNewListItem.chrEnd = CChar(Mid(strGlobalBNI_SpecialSections, intSpecialSectionsCounter * 6 + 3, 1))

                Dim strVeldNummer As String = Mid(strGlobalBNI_SpecialSections, intSpecialSectionsCounter * 6 + 5, 1)

                ' A digit outside 1–5 matches no case and leaves strTargetField unassigned; the
                ' item is still added.
                Select Case strVeldNummer
                    Case "1"
                        objNewListItem.strTargetField = "Uitvoering"
                    Case "2"
                        objNewListItem.strTargetField = "Taal"
                    Case "3"
                        objNewListItem.strTargetField = "Genre"
                    Case "4"
                        objNewListItem.strTargetField = "Kwaliteit"
                    Case "5"
                        objNewListItem.strTargetField = "Trefwoord"
                End Select

                lstGlobalBNISpecialSections.Add(objNewListItem)
            Next
        End If

        ' Despite its name, intColumnIndex is the row index. Each Rows.Add() appends a row that
        ' the index then addresses, which assumes dgvSpecialSections starts without rows.
        intColumnIndex = 0

        For Each objListInstance As ClassFileNameImportSpecialSections In lstGlobalBNISpecialSections
            dgvSpecialSections.Rows.Add()
            dgvSpecialSections.Rows(intColumnIndex).Cells(0).Value = objListInstance.chrStart
            dgvSpecialSections.Rows(intColumnIndex).Cells(1).Value = objListInstance.chrEnd
            dgvSpecialSections.Rows(intColumnIndex).Cells(2).Value = objListInstance.strTargetField
            intColumnIndex = intColumnIndex + 1
        Next
    End Sub

    ''' <summary>
    ''' Shows the desktop gallery options and then sets which dependent controls are enabled.
    ''' </summary>
    Public Sub subLoadSettingMuziekDatabaseDesktop()
        chkEnableBirthday.Checked = blGlobalMDV_Gallery_IsShown_Birthday
        chkEnableDeceased.Checked = blGlobalMDV_Gallery_IsShown_Deceased
        chkEnableQuickSearch.Checked = blGlobalMDV_Gallery_IsShown_QuickSearch

        chkEnableArtistGallery.Checked = blGlobalMDV_Gallery_IsShown_Artist
        chkEnableAlbumGallery.Checked = blGlobalMDV_Gallery_IsShown_Album

        ' A stored code outside 0–2 checks no button, leaving whichever button was already
        ' checked.
        Select Case intGlobalMDV_PictureBoxSize_Artist
            Case 0
                rbArtistGalleryPictureSizeSmall.Checked = True
            Case 1
                rbArtistGalleryPictureSizeMedium.Checked = True
            Case 2
                rbArtistGalleryPictureSizeLarge.Checked = True
        End Select

        Select Case intGlobalMDV_PictureBoxSize_Album
            Case 0
                rbAlbumGalleryPictureSizeSmall.Checked = True
            Case 1
                rbAlbumGalleryPictureSizeMedium.Checked = True
            Case 2
                rbAlbumGalleryPictureSizeLarge.Checked = True
        End Select

        ' These texts must match the Case strings in subSaveSettingMuziekDatabaseDesktop exactly;
        ' an unknown code leaves the combo text unchanged.
        Select Case intGlobalMDV_Gallery_RefreshInterval
            Case 0
                cbRefreshIntervalGallery.Text = "Nooit"
            Case 1
                cbRefreshIntervalGallery.Text = "Elke 5 minuten"
            Case 2
                cbRefreshIntervalGallery.Text = "Elke 30 minuten"
            Case 3
                cbRefreshIntervalGallery.Text = "Elk uur"
        End Select

        ' Runs last so the enabled states follow the checkbox values just loaded.
        subLocalSetEnabledStateArtistAndAlbumGalleryParameters()

    End Sub

    ''' <summary>
    ''' Both picture-size groups and the refresh interval are enabled together when at least one
    ''' gallery is enabled, even if only one gallery is on.
    ''' </summary>
    Public Sub subLocalSetEnabledStateArtistAndAlbumGalleryParameters()
        If chkEnableAlbumGallery.Checked = True Or chkEnableArtistGallery.Checked = True Then
            gbArtistGalleryPictureSize.Enabled = True
            gbAlbumGalleryPictureSize.Enabled = True
            cbRefreshIntervalGallery.Enabled = True

        Else
            gbArtistGalleryPictureSize.Enabled = False
            gbAlbumGalleryPictureSize.Enabled = False
            cbRefreshIntervalGallery.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Writes the desktop gallery options back and decides, per gallery, whether a rebuild is
    ''' needed.
    ''' </summary>
    Public Sub subSaveSettingMuziekDatabaseDesktop()
        blGlobalMDV_Gallery_IsShown_Birthday = chkEnableBirthday.Checked
        blGlobalMDV_Gallery_IsShown_Deceased = chkEnableDeceased.Checked
        blGlobalMDV_Gallery_IsShown_QuickSearch = chkEnableQuickSearch.Checked

        blGlobalMDV_Gallery_IsShown_Artist = chkEnableArtistGallery.Checked
        blGlobalMDV_Gallery_IsShown_Album = chkEnableAlbumGallery.Checked

        ' If no size button is checked, the global keeps its previous value.
        If rbArtistGalleryPictureSizeSmall.Checked = True Then
            intGlobalMDV_PictureBoxSize_Artist = 0
        ElseIf rbArtistGalleryPictureSizeMedium.Checked = True Then
            intGlobalMDV_PictureBoxSize_Artist = 1
        ElseIf rbArtistGalleryPictureSizeLarge.Checked = True Then
            intGlobalMDV_PictureBoxSize_Artist = 2
        End If

        If rbAlbumGalleryPictureSizeSmall.Checked = True Then
            intGlobalMDV_PictureBoxSize_Album = 0
        ElseIf rbAlbumGalleryPictureSizeMedium.Checked = True Then
            intGlobalMDV_PictureBoxSize_Album = 1
        ElseIf rbAlbumGalleryPictureSizeLarge.Checked = True Then
            intGlobalMDV_PictureBoxSize_Album = 2
        End If

        ' Text that matches none of the four options leaves the stored interval unchanged.
        Select Case cbRefreshIntervalGallery.Text
            Case "Nooit"
                intGlobalMDV_Gallery_RefreshInterval = 0
            Case "Elke 5 minuten"
                intGlobalMDV_Gallery_RefreshInterval = 1
            Case "Elke 30 minuten"
                intGlobalMDV_Gallery_RefreshInterval = 2
            Case "Elk uur"
                intGlobalMDV_Gallery_RefreshInterval = 3
        End Select

        ' If the size is unchanged, a rebuild is needed only when the shown state flipped. If the
        ' size changed, a rebuild is needed only when the gallery is now enabled. Example: album
        ' size 0→2 with the album gallery on gives False; the same change with it off gives True.
        If intPictureboxSizeAlbumOld = intGlobalMDV_PictureBoxSize_Album Then
            If blGalleryActivatedAlbumOld = blGlobalMDV_Gallery_IsShown_Album Then
                blDoNotRebuildAlbumGallery = True
            Else
                blDoNotRebuildAlbumGallery = False
            End If
        Else
            If chkEnableAlbumGallery.Checked Then
                blDoNotRebuildAlbumGallery = False
            Else
                blDoNotRebuildAlbumGallery = True
            End If
        End If

        If intPictureboxSizeArtistOld = intGlobalMDV_PictureBoxSize_Artist Then
            If blGalleryActivatedArtistOld = blGlobalMDV_Gallery_IsShown_Artist Then
                blDoNotRebuildArtistGallery = True
            Else
                blDoNotRebuildArtistGallery = False
            End If
        Else
            If chkEnableArtistGallery.Checked Then
                blDoNotRebuildArtistGallery = False
            Else
                blDoNotRebuildArtistGallery = True
            End If
        End If

        ' A change in either gallery's shown state overrides both decisions above. For example,
        ' turning only the artist gallery off also marks the unchanged album gallery for a
        ' rebuild.
        If blGlobalMDV_Gallery_IsShown_Album <> blGalleryActivatedAlbumOld Or
           blGlobalMDV_Gallery_IsShown_Artist <> blGalleryActivatedArtistOld Then
            blDoNotRebuildArtistGallery = False
            blDoNotRebuildAlbumGallery = False
        End If

    End Sub

    ''' <summary>
    ''' Stores startup form, copy, year-completion, column, own-disk and backup options from the
    ''' controls into globals.
    ''' </summary>
    Public Sub SaveSettings1()
        Dim intTimeValue As Short
        Dim strTimeIndicator As String

        If cbOpstartScherm.Text <> "" Then

            ' "Collectieverkenner" and the three "(uitgebreid)" entries store an empty string, the
            ' same as a blank combo. Text matching no case leaves the global unchanged.
            Select Case cbOpstartScherm.Text
                Case "Collectieverkenner"
                    strGlobalFormAtStartupOfApplication = ""
                Case "Verlanglijst"
                    strGlobalFormAtStartupOfApplication = "Frm_226"
                Case "Zoeken: albums"
                    strGlobalFormAtStartupOfApplication = "Frm_105"
                Case "Zoeken: albums (uitgebreid)"
                    strGlobalFormAtStartupOfApplication = ""
                Case "Zoeken: tracks"
                    strGlobalFormAtStartupOfApplication = "Frm_101"
                Case "Zoeken: tracks (uitgebreid)"
                    strGlobalFormAtStartupOfApplication = ""
                Case "Zoeken: artiest"
                    strGlobalFormAtStartupOfApplication = "Frm_102"
                Case "Zoeken: artiest (uitgebreid)"
                    strGlobalFormAtStartupOfApplication = ""
                Case "Geavanceerd zoeken"
                    strGlobalFormAtStartupOfApplication = "Frm_108"
            End Select

        Else
            strGlobalFormAtStartupOfApplication = ""

        End If

        blGlobalWACCopyTrackData = ChkTrackGegevensKopieren.Checked

        blGlobalACY_AutoCompleteYear = chkJaarAanvullen.Checked
        chrGlobalACY_AutoCompleteYearChar = txtJaarAanvullenChar.Text

        If cbAantal.Text <> "" Then
            ' CShort raises InvalidCastException if cbAantal holds non-numeric text.
            intTimeValue = CShort(cbAantal.Text)
            strTimeIndicator = cbTimeSelector.Text
        Else
            intTimeValue = 0
            strTimeIndicator = ""
        End If

        blGlobalAutoSizeColumns = chkAutoSizeColumns.Checked

        blGlobalUseEigenSchijf = chkEigenSchijf.Checked
        strGlobalEigenSchijfLabel = txtLabelEigenSchijf.Text
        blGlobalBackUp_CreateByExit = chkBackUpBijAfsluiten.Checked
        blGlobalBackUp_DeleteByExit = ChkBackupAutomatischVerwijderen.Checked

        ' An empty amount becomes 0. Otherwise CInt parses the text and, like CShort above, fails
        ' on non-numeric input.
        If cbAantal.Text = "" Then
            intGlobalBackUp_DeleteIntervalAmount = 0
        Else
            intGlobalBackUp_DeleteIntervalAmount = CInt(cbAantal.Text)
        End If

        ' The day/month unit is stored whether or not an amount was entered, so it can be set
        ' while the amount is 0.
        strGlobalBackUp_DeleteIntervalDayOrMonth = cbTimeSelector.Text

    End Sub

End Class
