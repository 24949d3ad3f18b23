#Region "ImportsDirectives"
Imports MuziekDatabase.MuziekDatabase.Functions
Imports System.Math
#End Region

Partial Public Class Frm_005
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This value is the margin between the panels and between the panels and the form edges.
    ''' </summary>
    Private intControlMartin As Short                          'Martin (een hulpje) voor het berekenen van de afstand tussen de diverse panels
    Private intCountOfContainers_Artist As Short               'Aantal containers (grootte-afhankelijk) in de panelArtiesGallery
    Private intCountOfContainers_Album As Short                'Aantal containers (grootte-afhankelijk) in de panelAlbumGallery

    'Beschikbare locaties voor albumafbeeldingen
    Dim lstAvailableAlbumPictureLocations As List(Of String)
    ''' <summary>
    ''' The same colour is used for header backgrounds and for the button background, text, hover
    ''' and press colours.
    ''' </summary>
    Dim clrDefaultColor As Color                        'Defaultkleur die gebruikt wordt in de balkjes
    Dim clrDefaultForeColor As Color                    'Default voorgrond-kleur (letter)

    'Frm_005.strLogFileName bevat de naam van het logfile
    Dim strLogFileName As String                        'Naam van het log-file

    Friend WithEvents pnlBirthday As System.Windows.Forms.Panel
    Friend WithEvents pnlBirthdayContent As System.Windows.Forms.Panel
    Friend WithEvents lblBirthdayHeader As System.Windows.Forms.Label
    Friend WithEvents pnlArtistGallery As System.Windows.Forms.Panel

#Region "Groep_0.1-ALGEMENE_SUBROUTINES"
    Private Sub Frm_005_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The timestamp goes down to the second, so each load in a different second gets its own
        ' log file name.
        strLogFileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\MuziekDatabase\LOG-MDBB-" & Now.ToString("yyyyMMddHHmmss") & ".log"

        'Positionering
        Me.Dock = DockStyle.Fill

        'Toon de panels, afhankelijk van de opties
        subLocalArrangePanels()

        'Vullen van de verschillende panels
        'Jarig op......
        subLocalGetBirthdays()                                  'Haal eerst de gegevens op
        subLocalPopulatePanelBirthday()                         'En vul de panel

        'Overleden op.....
        subLocalGetDeceased()
        subLocalPopulatePanelDeceased()

        'Artiestafbeeldingen
        If blGlobalMDV_Gallery_IsShown_Artist Then
            subLocalInitializePanelArtistGallery()                  'Initialiseren van het gallery-panel
            'Controleer of de te tonen foto's in de aanggegeven folder staan
            If funcLocalCheckFolderExistencePicturesArtist() Then
                subLocalGetPicturesArtists(intCountOfContainers_Artist, False)   'Bepalen van de af te beelden artiesten en de paden
                subLocalPopulateArtistGallery(intCountOfContainers_Artist)       'En vullen van de gallery    
                ' This check runs after populating, so it sees the containers that were just
                ' filled.
                subLocalCheckArtistGaleryForMissingImages()         'En controleren op de aanwezigheid van de images
            Else
                subLocalShowLabelNoPictures("Er zijn geen artiestafbeeldingen om te tonen; de locatie van artiestafbeeldingen is niet beschikbaar.", "ARTIST")
            End If
        End If

        'Albumafbeeldingen
        If blGlobalMDV_Gallery_IsShown_Album Then
            Dim classAlbumImages As New classAlbumImageLocations
            subLocalInitializePanelAlbumGallery()                   'Initialiseren van het gallery-panel
            lstAvailableAlbumPictureLocations.Clear()               'Clear de beschikbare locaties voor albumafbeeldingen
            ' The record returned here replaces the empty one created above.
            classAlbumImages = funcLocalCheckFolderExistencePicturesAlbum() 'Haal een record op met de beschikbare folders en de niet beschikbare folders
            ' This is a reference assignment, so the field and LIST_OF_AVAILABLE_FOLDERS now refer
            ' to the same list object.
            lstAvailableAlbumPictureLocations = classAlbumImages.LIST_OF_AVAILABLE_FOLDERS      'Kopieer de beschikbare folders naar de globale variabele

            ' The gallery is filled only when every configured folder is available, at least one
            ' folder exists and at least one container fits. If all folders are available but no
            ' container fits, no branch below matches and nothing is shown.
            If classAlbumImages.COUNT_NOT_AVAILABLE = 0 And classAlbumImages.COUNT_AVAILABLE > 0 And intCountOfContainers_Album > 0 Then
                subLocalGetPicturesAlbums(intCountOfContainers_Album, False)   'Bepalen van de af te beelden albums en de paden
                subLocalPopulateAlbumGallery(intCountOfContainers_Album)       'En vullen van de gallery
                subLocalCheckAlbumGaleryForMissingImages()                     'En controleren op de aanwezigheid van de images
            ElseIf classAlbumImages.COUNT_NOT_AVAILABLE > 0 Then
                Dim strOutput As String = ""            'Bevat de uitvoer
                Dim intCount As Short = 1               'Tellingetje
                Dim blGeenLocatieOpgegeven = False      'Geeft aan dat er geen locatie is opgegeven voor albumafbeeldingen
                ' The "no folder configured" text is matched only while no folder has been listed
                ' yet. Once it is seen, the no-location message below replaces the numbered list.
                For Each strFolder In classAlbumImages.LIST_OF_NOT_AVAILABLE_FOLDERS
                    If strOutput = "" Then
                        If strFolder = "Er is geen albumafbeelding-map opgegeven." Then
                            blGeenLocatieOpgegeven = True
                        Else
                            strOutput = intCount & ". " & strFolder
                        End If
                    Else
                        strOutput = strOutput & vbNewLine & intCount & ". " & strFolder
                    End If
                    ' The counter also advances for the marker entry, so the numbering follows the
                    ' position in the list.
                    intCount += 1
                Next
                If blGeenLocatieOpgegeven Then
                    subLocalShowLabelNoPictures("Er kunnen geen albumafbeeldingen getoond worden. Er is geen locatie voor albumafbeeldingen opgegeven. Controleer formulier 'Instellingen', tabblad 'Instellingen (2)", "ALBUM")
                Else
                    subLocalShowLabelNoPictures("Er kunnen geen albumafbeeldingen getoond worden; onderstaande mappen zijn niet beschikbaar." & vbNewLine & vbNewLine & strOutput & vbNewLine & vbNewLine & "Controleer formulier 'Instellingen', tabblad 'Harddiskaudio'.", "ALBUM")
                End If
            ElseIf classAlbumImages.COUNT_NOT_AVAILABLE = 0 And classAlbumImages.COUNT_AVAILABLE = 0 Then
                subLocalShowLabelNoPictures("Er zijn geen albumafbeeldingen om te tonen; er is geen locatie voor albumafbeeldingen opgegeven.", "ALBUM")
            End If
        End If

        'FlatStyle beheer voor de knop Refresh-Birthday
        btnRefreshBirthday.FlatStyle = FlatStyle.Flat                                           'Haal de standaard border weg
        btnRefreshBirthday.FlatAppearance.MouseDownBackColor = Color.Transparent                'Verberg het geklik
        btnRefreshBirthday.FlatAppearance.MouseOverBackColor = Color.Transparent                'Verberg de MouseOverBackColor
        btnRefreshBirthday.BackColor = Color.Transparent                                        'Maak de achtergrondkleur transparant

        'FlatStyle beheer voor de knop Refresh-Deceased
        btnRefreshDeceased.FlatStyle = FlatStyle.Flat                                           'Haal de standaard border weg
        btnRefreshDeceased.FlatAppearance.MouseDownBackColor = Color.Transparent                'Verberg het geklik
        btnRefreshDeceased.FlatAppearance.MouseOverBackColor = Color.Transparent                'Verberg de MouseOverBackColor
        btnRefreshDeceased.BackColor = Color.Transparent                                        'Maak de achtergrondkleur transparant

        'FlatStyle beheer voor de knop ClearQuickSearch
        btnClearQuickSearch.FlatStyle = FlatStyle.Flat                                          'Haal de standaard border weg
        btnClearQuickSearch.FlatAppearance.MouseDownBackColor = Color.Transparent               'Verberg het geklik
        btnClearQuickSearch.FlatAppearance.MouseOverBackColor = Color.Transparent               'Verberg de MouseOverBackColor
        btnClearQuickSearch.BackColor = Color.Transparent                                       'Maak de achtergrondkleur transparant

        'FlatStyle beheer voor de knop btnRefreshArtistGallery
        btnRefreshArtistGallery.FlatStyle = FlatStyle.Flat                                      'Haal de standaard border weg
        btnRefreshArtistGallery.FlatAppearance.MouseDownBackColor = Color.Transparent           'Verberg het geklik
        btnRefreshArtistGallery.FlatAppearance.MouseOverBackColor = Color.Transparent           'Verberg de MouseOverBackColor
        btnRefreshArtistGallery.BackColor = Color.Transparent                                   'Maak de achtergrondkleur transparant

        'FlatStyle beheer voor de knop btnRefreshAlbumGallery
        btnRefreshAlbumGallery.FlatStyle = FlatStyle.Flat                                       'Haal de standaard border weg
        btnRefreshAlbumGallery.FlatAppearance.MouseDownBackColor = Color.Transparent            'Verberg het geklik
        btnRefreshAlbumGallery.FlatAppearance.MouseOverBackColor = Color.Transparent            'Verberg de MouseOverBackColor
        btnRefreshAlbumGallery.BackColor = Color.Transparent                                    'Maak de achtergrondkleur transparant

        'Instellen refresh-interval voor de galleries
        Select Case intGlobalMDV_Gallery_RefreshInterval
            ' The interval is in milliseconds. A setting outside 0 to 3 matches no case and leaves
            ' the timer as the designer set it.
            Case 0                      'Geen
                tmrRefreshGallery.Enabled = False
            Case 1                      '5 minuten
                tmrRefreshGallery.Enabled = True
                tmrRefreshGallery.Interval = 300000
            Case 2                      '30 minuten
                tmrRefreshGallery.Enabled = True
                tmrRefreshGallery.Interval = 1800000
            Case 3                      '60 minuten
                tmrRefreshGallery.Enabled = True
                tmrRefreshGallery.Interval = 3600000
        End Select

        'Header van de panels
        lblBirthdayHeader.Text = "Jarig op " & Now.ToString("d MMMM")
        ' "d MMMM" uses the current culture's month names.
        lblDeceasedHeader.Text = "Overleden op " & Now.ToString("d MMMM")

        '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
        '                                            VERBERGEN VAN WITTE BALKJES EN VULLEN MET DE DEFAULTKLEUR
        '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
        'Jarig op
        lblBirthdayHeader.ForeColor = clrDefaultForeColor                            'Header
        ' These lines run after the transparent settings above, so BackColor and the flat hover
        ' and press colours end up as clrDefaultColor.
        lblBirthdayHeader.BackColor = clrDefaultColor                                   'Achtergrond weghalen van de header
        btnRefreshBirthday.BackColor = clrDefaultColor                                  'Achtergrond weghalen van de button
        ' A ForeColor equal to BackColor makes the button text invisible, while the header keeps
        ' clrDefaultForeColor.
        btnRefreshBirthday.ForeColor = clrDefaultColor                             'Verberg het kruisje; kleur gelijk zetten met backcolor
        btnRefreshBirthday.FlatAppearance.MouseOverBackColor = clrDefaultColor        'Kleur van de button als de muis er overheen gaat
        btnRefreshBirthday.FlatAppearance.MouseDownBackColor = clrDefaultColor        'Kleurr van de button als er geklikt wordt

        'Overleden op
        lblDeceasedHeader.ForeColor = clrDefaultForeColor                           'Header
        lblDeceasedHeader.BackColor = clrDefaultColor                                   'Achtergrond weghalen van de header
        btnRefreshDeceased.BackColor = clrDefaultColor                                  'Achtergrond weghalen van de button
        btnRefreshDeceased.ForeColor = clrDefaultColor                             'Verberg het kruisje; kleur gelijk zetten met backcolor
        btnRefreshDeceased.FlatAppearance.MouseOverBackColor = clrDefaultColor        'Kleur van de button als de muis er overheen gaat
        btnRefreshDeceased.FlatAppearance.MouseDownBackColor = clrDefaultColor        'Kleurr van de button als er geklikt wordt

        'Quick Search
        lblQuickSearchHeader.ForeColor = clrDefaultForeColor                        'Header
        lblQuickSearchHeader.BackColor = clrDefaultColor                                'Achtergrond weghalen van de header
        btnClearQuickSearch.BackColor = clrDefaultColor                                 'Achtergrond weghalen van de button
        btnClearQuickSearch.ForeColor = clrDefaultColor                            'Verberg het kruisje; kleur gelijk zetten met backcolor
        btnClearQuickSearch.FlatAppearance.MouseOverBackColor = clrDefaultColor       'Kleur van de button als de muis er overheen gaat
        btnClearQuickSearch.FlatAppearance.MouseDownBackColor = clrDefaultColor       'Kleurr van de button als er geklikt wordt

        'Artistieke Gallery
        lblArtistGalleryHeader.ForeColor = clrDefaultForeColor                      'Header
        lblArtistGalleryHeader.BackColor = clrDefaultColor                              'Achtergrond weghalen van de header
        btnRefreshArtistGallery.BackColor = clrDefaultColor                             'Achtergrond weghalen van de button
        btnRefreshArtistGallery.ForeColor = clrDefaultColor                              'Verberg het kruisje; kleur gelijk zetten met backcolor
        btnRefreshArtistGallery.FlatAppearance.MouseOverBackColor = clrDefaultColor     'Kleur van de button als de muis er overheen gaat
        btnRefreshArtistGallery.FlatAppearance.MouseDownBackColor = clrDefaultColor     'Kleurr van de button als er geklikt wordt

        'Album Gallery
        lblAlbumGalleryHeader.ForeColor = clrDefaultForeColor                       'Header
        lblAlbumGalleryHeader.BackColor = clrDefaultColor                               'Achtergrond weghalen van de header
        btnRefreshAlbumGallery.BackColor = clrDefaultColor                              'Achtergrond weghalen van de button
        btnRefreshAlbumGallery.ForeColor = clrDefaultColor                               'Verberg het kruisje; kleur gelijk zetten met backcolor
        btnRefreshAlbumGallery.FlatAppearance.MouseOverBackColor = clrDefaultColor      'Kleur van de button als de muis er overheen gaat
        btnRefreshAlbumGallery.FlatAppearance.MouseDownBackColor = clrDefaultColor      'Kleurr van de button als er geklikt wordt
    End Sub
#End Region

#Region "Groep_0.2-ALGEMENE_FUNCTIONS_DIE_VOOR_DIVERSE_OBJECTEN_GELDEN"
    Private Sub llBirthday_Click(sender As Object, e As EventArgs)
        ' sender.name is resolved at run time. The label is looked up by name in the content
        ' panel, and its Tag must hold an artist ID that CInt can convert.
        Dim objLabel As LinkLabel = pnlBirthdayContent.Controls.Item(sender.name)
        ' Both this form and the main form Frm_000 show the wait cursor while the detail window
        ' opens.
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        subShowArtiestInfo(CInt(objLabel.Tag))
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    Private Sub llDeceased_Click(sender As Object, e As EventArgs)
        Dim objLabel As LinkLabel = pnlDeceasedContent.Controls.Item(sender.name)
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        subShowArtiestInfo(CInt(objLabel.Tag))
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    Public Sub subShowArtiestInfo(_ArtiestID As Integer)
        Dim queryResult As New qryOutputLookUp
        ' The ID returned by GetAliasArtiestID, not the one passed in, is used for both the lookup
        ' and the search for an already open Frm_325. As a result, the two IDs lead to the same
        ' window.
        Dim intArtiestID As Integer = GetAliasArtiestID(_ArtiestID, pub_DB_Server_Type)

        queryResult = qryDoLookUp("ARTIEST_ID", "TBL_501", "ARTIEST_ID = " & intArtiestID, blConnectStatus)

        ' An intReturnvalue of 0 means the query ran. A result that NZ_int turns into 0 counts as
        ' "not found".
        If queryResult.intReturnvalue = 0 Then
            If NZ_int(queryResult.strResult, 0) <> 0 Then
                'Bewerken
                Dim blFormLoaded As Boolean = False             'Geeft aan of het formulier al geladen is
                ' Only one detail window per ID is kept: an open Frm_325 with the same ID is
                ' brought to the front instead of opening another one. The match uses the form's
                ' Name and then casts the form.
                For Each f As Form In Application.OpenForms
                    If f.Name = "Frm_325" Then
                        Dim myF As Frm_325 = f
                        If myF.interface_intArtiestID = intArtiestID Then
                            myF.BringToFront()
                            blFormLoaded = True
                            Exit For
                        End If
                    End If
                Next
                If blFormLoaded = False Then
                    Dim objNewFrm325 As Frm_325 = New Frm_325

                    objNewFrm325.interface_FormMode = enumFormMode.Edit         'We gaan bewerken
                    objNewFrm325.interface_frmCallingForm = Me         'Geef aan welk form het oproept (het frm van waaruit dit sub is geroepen)
                    objNewFrm325.interface_intArtiestID = intArtiestID         'Geef ook de artiest-ID door
                    ' The detail window opens as a child of the main MDI window Frm_000.
                    objNewFrm325.MdiParent = Frm_000
                    objNewFrm325.Show()
                End If
            Else
                ' The cursors are reset before ErrorHandling so the message appears with the
                ' normal cursor, and the caller resets them again afterwards.
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30210, Me.Text, Me, "")            'Fout: 'Kan niet localiseren van artiest'
            End If
        Else
            ' Here a failed query is reported with the same code as an artist that was not found.
            ' The album and track routines report it as a lost connection instead.
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30210, Me.Text, Me, "")            'Fout: 'Kan niet localiseren van artiest'
        End If
    End Sub

    Public Sub subShowAlbumInfo(_AlbumID As Integer)
        Dim queryResult As New qryOutputLookUp
        queryResult = qryDoLookUp("ALBUM_ID", "TBL_502", "ALBUM_ID = " & _AlbumID, blConnectStatus)

        If queryResult.intReturnvalue = 0 Then
            If NZ_int(queryResult.strResult, 0) <> 0 Then
                'Bewerken
                Dim blFormLoaded As Boolean = False             'Geeft aan of het formulier al geladen is
                For Each f As Form In Application.OpenForms
                    If f.Name = "Frm_243" Then
                        Dim myF As Frm_243 = f
                        If myF.interface_intAlbumID = _AlbumID Then
                            myF.BringToFront()
                            blFormLoaded = True
                            Exit For
                        End If
                    End If
                Next
                If blFormLoaded = False Then
                    Dim objNewFrm243 As New Frm_243
                    objNewFrm243.interface_intAlbumID = _AlbumID         'Geef de Album-ID door
                    objNewFrm243.interface_frmCallingForm = Me         'Geef aan welk form het oproept (het frm van waaruit dit sub is geroepen)
                    objNewFrm243.MdiParent = Frm_000
                    objNewFrm243.Show()
                End If
            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30214, Me.Text, Me, "")            'Fout: 'Kon geen goede informatie ophalen'
            End If
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ' Both flags are set before ErrorHandling runs.
            blDatabaseConnectionLost = True
            blConnectStatus = True
            ErrorHandling(30301, Me.Text, Me, "")                'Fout: 'Verbinding met database is verbroken'
        End If
    End Sub

    Public Sub subShowTrackInfo(_TrackID As Integer)
        Dim queryResult As New qryOutputLookUp
        queryResult = qryDoLookUp("TRACK_ID", "TBL_503", "TRACK_ID = " & _TrackID, blConnectStatus)

        If queryResult.intReturnvalue = 0 Then
            If NZ_int(queryResult.strResult, 0) <> 0 Then
                'Bewerken
                Dim blFormLoaded As Boolean = False             'Geeft aan of het formulier al geladen is
                For Each f As Form In Application.OpenForms
                    If f.Name = "Frm_203" Then
                        Dim myF As Frm_203 = f
                        If myF.interface_intTrackID = _TrackID Then
                            myF.BringToFront()
                            blFormLoaded = True
                            Exit For
                        End If
                    End If
                Next
                If blFormLoaded = False Then
                    Dim objNewFrm203 As New Frm_203
                    objNewFrm203.interface_frmCallingForm = Me
                    objNewFrm203.interface_intTrackID = _TrackID    'Geef de Track-ID door
                    objNewFrm203.MdiParent = Frm_000
                    objNewFrm203.Show()
                End If
            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30128, Me.Text, Me, "")            'Fout: '12.8 Kan geen track openen'
            End If
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            blDatabaseConnectionLost = True
            blConnectStatus = True
            ErrorHandling(30301, Me.Text, Me, "")                'Fout: 'Verbinding met database is verbroken'
        End If
    End Sub


    Private Sub llQuickSearch_Click(sender As Object, e As EventArgs)
        Dim objLabel As LinkLabel = pnlQuickSearchContent.Controls.Item(sender.name)
        ' This new instance is replaced by the label's Tag, which must hold a
        ' classLinkLabelQuickSearchItem.
        Dim objLinkClass As New classLinkLabelQuickSearchItem
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        objLinkClass = objLabel.Tag

        ' Only "ARTIEST", "ALBUM" and "TRACK" open a window. Any other ITEM opens nothing, but the
        ' cursors are still reset.
        Select Case objLinkClass.ITEM
            Case "ARTIEST"
                subShowArtiestInfo(objLinkClass.ITEM_ID)
            Case "ALBUM"
                subShowAlbumInfo(objLinkClass.ITEM_ID)
            Case "TRACK"
                subShowTrackInfo(objLinkClass.ITEM_ID)
        End Select

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Lays out the left column (Birthday, Deceased, QuickSearch) and the right column (artist and
    ''' album galleries) from the user's settings, with intControlMartin as the margin around and
    ''' between the panels.
    ''' </summary>
    Public Sub subLocalArrangePanels()
        Dim intWidthPanelLeft As Short = 300
        Dim intWidthPanelRight As Short             'De breedte van de rechter-panels
        Dim intHeightPanelLeftTop As Short          'De hoogte van de linker top-panels
        Dim intHeightPanelLeftMiddle As Short      'De hoogte van het Quick-Search panel
        Dim intLeftPanelRight As Short              'De linkerpositie van de panel links

        'Panels onzichtbaar maken als er geen niet-uitgevinkte btnChk_ zijn
        pnlBirthday.Visible = False
        pnlDeceased.Visible = False
        pnlQuickSearch.Visible = False
        pnlAlbumGallery.Visible = False
        pnlAlbumGallery.Visible = False

        Dim intAantalChecked As Short = 0           'Aantal pnlen dat zichtbaar moet zijn
        If blGlobalMDV_Gallery_IsShown_Birthday Then intAantalChecked += 1
        If blGlobalMDV_Gallery_IsShown_Deceased Then intAantalChecked += 1
        If blGlobalMDV_Gallery_IsShown_QuickSearch Then intAantalChecked += 1

        'De hoogte van de pnlen links
        Select Case intAantalChecked
            ' With no left panels both heights stay 0, and the right panels take the full width
            ' further down.
            Case 0
            Case 1                                  'De enige pnl wordt zo hoog als mogelijk
                ' CShort rounds to the nearest whole number and throws OverflowException above
                ' 32767.
                intHeightPanelLeftTop = CShort(Me.Height - (2 * intControlMartin))

            Case 2
                ' With two left panels each gets half of the height left after three margins. With
                ' 900 and 10: (900 - 30) / 2 = 435, and 10 + 435 + 10 + 435 + 10 = 900.
                intHeightPanelLeftTop = CShort((Me.Height - (3 * intControlMartin)) / 2)
                intHeightPanelLeftMiddle = CShort((Me.Height - (3 * intControlMartin)) / 2)

            Case 3
                ' With three left panels the 0.9, 0.9 and 1.2 shares add up to 3, so Birthday,
                ' Deceased and QuickSearch together fill the column. With Me.Height 900 and a
                ' margin of 10: (900 - 40) / 3 = 286.67, giving 258 + 258 + 344 = 860 = 900 - 40.
                intHeightPanelLeftTop = CShort((((Me.Height - (4 * intControlMartin)) / 3) * 0.9))      '90% van 1/3 van de panel links
                intHeightPanelLeftMiddle = CShort((((Me.Height - (4 * intControlMartin)) / 3) * 1.2))   '120% van 1/3 van de panel links
        End Select

        'Toon de panels links\
        For Each s In Screen.AllScreens
            Dim frm As String = "Devicename = " & s.DeviceName _
             & "; Bounds = " & s.Bounds.ToString _
             & "; Primary = " & s.Primary
        Next

        If blGlobalMDV_Gallery_IsShown_Birthday Then
            pnlBirthday.Top = intControlMartin
            pnlBirthday.Left = intControlMartin
            pnlBirthday.Width = intWidthPanelLeft
            pnlBirthday.Height = intHeightPanelLeftTop
            pnlBirthday.Visible = True
        End If

        If blGlobalMDV_Gallery_IsShown_Deceased Then
            'Is dit dan de eerste pnl
            If blGlobalMDV_Gallery_IsShown_Birthday Then
                ' Deceased sits one margin below Birthday when both are shown and has the same
                ' height.
                pnlDeceased.Top = pnlBirthday.Top + pnlBirthday.Height + intControlMartin       'Onder de pnlBirthday
            Else
                pnlDeceased.Top = intControlMartin                                              'De eerste pnl
            End If
            pnlDeceased.Left = intControlMartin
            pnlDeceased.Width = intWidthPanelLeft
            pnlDeceased.Height = intHeightPanelLeftTop
            pnlDeceased.Visible = True
        End If

        If blGlobalMDV_Gallery_IsShown_QuickSearch Then
            pnlQuickSearch.Left = intControlMartin
            pnlQuickSearch.Width = intWidthPanelLeft
            Select Case intAantalChecked
                Case 0
                Case 1
                    pnlQuickSearch.Top = intControlMartin
                    pnlQuickSearch.Height = intHeightPanelLeftTop
                Case 2
                    ' With two left panels QuickSearch sits under whichever of Birthday or
                    ' Deceased is shown, and in that case both height variables hold the same
                    ' value.
                    If blGlobalMDV_Gallery_IsShown_Birthday Then
                        pnlQuickSearch.Top = pnlBirthday.Top + pnlBirthday.Height + intControlMartin
                    ElseIf blGlobalMDV_Gallery_IsShown_Deceased Then
                        pnlQuickSearch.Top = pnlDeceased.Top + pnlDeceased.Height + intControlMartin
                    End If
                    pnlQuickSearch.Height = intHeightPanelLeftTop
                Case 3
                    ' In this case Birthday and Deceased were both given intHeightPanelLeftTop, so
                    ' QuickSearch starts one margin below the bottom of Deceased.
                    pnlQuickSearch.Top = pnlDeceased.Top + pnlBirthday.Height + intControlMartin
                    pnlQuickSearch.Height = intHeightPanelLeftMiddle
            End Select
            pnlQuickSearch.Visible = True
        End If

        '######## Panels rechts ########
        'Bepalen van de hoogte van de rechter panels
        Dim intHeightOfPanelRight As Short = CShort((Me.Height - (3 * intControlMartin)) / 2)

        'Bepaal de breedte van de panels rechts
        If intAantalChecked = 0 Then
            ' With no left panels the galleries span the whole form width minus the two outer
            ' margins.
            intWidthPanelRight = CShort(Me.Width - (2 * intControlMartin))
            intLeftPanelRight = intControlMartin
        Else
            ' The left column is 300 wide with one margin on each side. With Me.Width 1400 and a
            ' margin of 10, the right panels start at 320 and are 1070 wide, which leaves a 10
            ' margin at the right edge.
            intWidthPanelRight = CShort(Me.Width - intWidthPanelLeft - (3 * intControlMartin))
            intLeftPanelRight = CShort(intControlMartin + intWidthPanelLeft + intControlMartin)
        End If

        ' When both galleries are shown, each gets half the height, stacked with one margin
        ' between. A single gallery gets the full height minus two margins.
        If blGlobalMDV_Gallery_IsShown_Artist And blGlobalMDV_Gallery_IsShown_Album Then
            pnlArtistGallery.Top = intControlMartin
            pnlArtistGallery.Left = intLeftPanelRight
            pnlArtistGallery.Width = intWidthPanelRight
            pnlArtistGallery.Height = intHeightOfPanelRight
            pnlArtistGallery.Visible = True

            pnlAlbumGallery.Top = pnlArtistGallery.Top + pnlArtistGallery.Height + intControlMartin
            pnlAlbumGallery.Left = pnlArtistGallery.Left
            pnlAlbumGallery.Width = intWidthPanelRight
            pnlAlbumGallery.Height = intHeightOfPanelRight
            pnlAlbumGallery.Visible = True

        ElseIf blGlobalMDV_Gallery_IsShown_Artist And Not blGlobalMDV_Gallery_IsShown_Album Then
            pnlArtistGallery.Top = intControlMartin
            pnlArtistGallery.Left = intLeftPanelRight
            pnlArtistGallery.Width = intWidthPanelRight
            pnlArtistGallery.Height = Me.Height - (2 * intControlMartin)
            pnlArtistGallery.Visible = True
            pnlAlbumGallery.Visible = False

        ElseIf Not blGlobalMDV_Gallery_IsShown_Artist And blGlobalMDV_Gallery_IsShown_Album Then
            pnlArtistGallery.Visible = False
            pnlAlbumGallery.Top = intControlMartin
            pnlAlbumGallery.Left = intLeftPanelRight
            pnlAlbumGallery.Width = intWidthPanelRight
            pnlAlbumGallery.Height = Me.Height - (2 * intControlMartin)
            pnlAlbumGallery.Visible = True

        ElseIf Not blGlobalMDV_Gallery_IsShown_Artist And Not blGlobalMDV_Gallery_IsShown_Album Then
            pnlArtistGallery.Visible = False
            pnlAlbumGallery.Visible = False
        End If


    End Sub

#End Region


End Class
