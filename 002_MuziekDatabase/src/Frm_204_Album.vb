Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_204
    Inherits Form

#Region "Tracks: Credits"
    Private Sub tsmiArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiTrackCreditArtiestInfo.Click
        Dim intArtistID As Integer
        Dim intRealArtistID As Integer

        Dim objTrackCredit As New ClassTrackCredit

        ' SelectedItems(0) below requires a selected credit, and its Tag must hold a
        ' ClassTrackCredit. The menu item relies on that.
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        'Haal de object variabele uit de Tag eigenschap van de Listviewitem
        objTrackCredit = lstvwTrackCredits.SelectedItems(0).Tag

        'Haal de naam van de ArtiestID op en geef aan de ListViewItem mee
        intArtistID = objTrackCredit.ArtistID
        'Indien er sprake is van een alias van een artiest, zoek dan de echte artiest op
        intRealArtistID = GetAliasArtiestID(intArtistID, pub_DB_Server_Type)

        ' Zero means no artist was found for this credit, even after alias resolution. Any
        ' other value is the artist whose details are opened.
        If intRealArtistID <> 0 Then

            'Indien een Frm_325 een child van Frm_300 is die nieuw aangemaakt moet worden 
            'dan kan er twee keer op dezelfde artiest geklikt worden en entstaan er dus TWEE formulieren!
            'Daarom is het belangrijk om te controleren of een formulier reeds geladen is
            Dim blFormloaded = False

            'Controleer formulieren of ze geladen zijn
            For Each frmCheck As Form In Application.OpenForms
                'Alle geopende children van FRM_000 worden overlopen
                If frmCheck.Name = "Frm_325" Then
                    ' This cast depends on every open form named "Frm_325" being a Frm_325. A
                    ' form of another type with that Name would throw here.
                    Dim frmArtiestbeheer As Frm_325 = frmCheck
                    'Is de Frm_325 geopend om de artiestgegevens van de geselecteerde track te tonen?
                    If frmArtiestbeheer.interface_intArtiestID = intRealArtistID Then
                        'Yes!
                        frmArtiestbeheer.BringToFront()
                        ' An open Frm_325 already shows this artist, so it is only brought to
                        ' the front. A second form for the same artist is never created.
                        blFormloaded = True
                        'Meteen verlaten aangezien de testrecord gevonden is!
                        Exit For
                    End If
                End If
            Next frmCheck

            'Indien het formulier nog niet gestart is, start de flow
            If blFormloaded = False Then
                'Aanpassingen Formulierbeheer aanpassen
                Dim frmArtiestbeheer As New Frm_325
                'En geef aan dat we de details van de artiest willen aanpassen
                frmArtiestbeheer.interface_FormMode = enumFormMode.Edit
                'Geef de geselecteerde artestID mee naar het formulier
                frmArtiestbeheer.interface_intArtiestID = intRealArtistID
                ' MdiParent has to be set before Show so the form opens as a child of Frm_000
                ' and not as a separate window.
                frmArtiestbeheer.MdiParent = Frm_000
                frmArtiestbeheer.Show()
            End If 'Indien formulier_artiestbeheer reeds geopend is
            ' Both cursors are reset on each branch, because each branch ends the handler on
            ' its own.
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
        Else 'Indien de artiestID gelijk is aan 0
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30126, Me.Text, Me)
        End If 'Indien de artiestID verschillend is van 0

    End Sub 'tsmiArtiestInfo_Click

    Private Sub tsmiAlbumsVanDezeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiTrackCreditAlbumsVanDezeArtiest.Click
        Dim intArtistID As Integer
        Dim intRealArtistID As Integer

        Dim objTrackCredit As New ClassTrackCredit

        Dim frmArtiestAlbums As Frm_105

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        'Haal de object variabele uit de Tag eigenschap van de Listviewitem
        objTrackCredit = lstvwTrackCredits.SelectedItems(0).Tag

        'Haal de naam van de ArtiestID op en geef aan de ListViewItem mee
        intArtistID = objTrackCredit.ArtistID

        'Indien er sprake is van een alias van een artiest, zoek dan de echte artiest op
        intRealArtistID = GetAliasArtiestID(intArtistID, pub_DB_Server_Type)

        If intRealArtistID <> 0 Then
            ' The overview only opens when CheckAlbum reports albums for the resolved artist.
            ' Otherwise error 30095 is shown and no form is created.
            If CheckAlbum(intRealArtistID, -1, 0, pub_DB_Server_Type) Then
                'Start form_105_Artiest_Albumoverzicht 
                frmArtiestAlbums = New Frm_105
                frmArtiestAlbums.interface_intArtiestID = intRealArtistID
                frmArtiestAlbums.MdiParent = Frm_000
                frmArtiestAlbums.Show()
                Frm_000.Cursor = Cursors.Arrow
                Me.Cursor = Cursors.Arrow
            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30095, Me.Text, Me)
                Exit Sub
            End If
        Else 'Indien de artiestID = 0
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ' The album path uses error 30211 for an unresolved artist, and the track path
            ' uses 30212. Both share 30095 for an empty overview.
            ErrorHandling(30211, Me.Text, Me)
            Exit Sub
        End If 'intArtiestID <> 0

    End Sub 'tsmiAlbumsVanDezeArtiest_Click

    Private Sub tsmiTracksVanDezeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiTrackCreditTracksVanDezeArtiest.Click
        Dim intArtistID As Integer
        Dim intRealArtistID As Integer

        Dim objTrackCredit As New ClassTrackCredit

        Dim frmArtiestTracks As Frm_101

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        'Haal de object variabele uit de Tag eigenschap van de Listviewitem
        objTrackCredit = lstvwTrackCredits.SelectedItems(0).Tag

        'Haal de naam van de ArtiestID op en geef aan de ListViewItem mee
        intArtistID = objTrackCredit.ArtistID

        'Indien er sprake is van een alias van een artiest, zoek dan de echte artiest op
        intRealArtistID = GetAliasArtiestID(intArtistID, pub_DB_Server_Type)

        If intRealArtistID <> 0 Then
            ' Only a result of -1 opens the overview. In VB a Boolean True converts to -1, so
            ' a True result also passes. Any other value shows error 30095.
            If CheckTrack(intRealArtistID, -1, pub_DB_Server_Type) = -1 Then
                'Start form_101_Artiest_Trackoverzicht 
                frmArtiestTracks = New Frm_101("", "")
                frmArtiestTracks.interface_intArtiestID = intRealArtistID
                frmArtiestTracks.MdiParent = Frm_000
                frmArtiestTracks.Show()
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30095, Me.Text, Me)
                Exit Sub
            End If
        Else 'Indien de artiestID = 0
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30212, Me.Text, Me)
            Exit Sub
        End If 'intArtiestID <> 0

    End Sub 'tsmiTracksVanDezeArtiest_Click

    Private Sub tsmiVerwijderTrackCredit_Click(sender As Object, e As EventArgs) Handles tsmiTrackCreditDelete.Click, btntrackCreditDelete.Click

        ' The order matters. The credit is removed from both the listview and the backing list
        ' first. Then the rows are recoloured and the columns resized. Last, the Credits tab
        ' title is recomputed from what is left.
        subDeleteTrackCreditFromListview(lstvwTrackCredits, lstTrackCredits)
        InitializeBackGroundColorForListview(lstvwTrackCredits)
        subAdjustColumnWidthsOfListviews(lstvwTrackCredits)
        OpmaakTabControlTrack(tpgCredits.Name)

    End Sub 'tsmiVerwijderTrackCredit_Click
#End Region

#Region "Textbox: Tracktekst"
    Private Sub tsmiKnippen_Click(sender As Object, e As EventArgs) Handles tsmiTrackTextEditKnippen.Click, tsbTrackCut.Click
        rtxtTrackInformatie.Cut()
    End Sub 'tsmiKnippen_Click

    Private Sub tsmiKopiëren_Click(sender As Object, e As EventArgs) Handles tsmiTrackTextEditKopiëren.Click, tsbTrackCopy.Click
        rtxtTrackInformatie.Copy()
    End Sub 'tsmiKopiëren_Click

    Private Sub tsmiPlakken_Click(sender As Object, e As EventArgs) Handles tsmiTrackTextEditPlakken.Click, tsbTrackPaste.Click
        subLocalDoPasteText(rtxtTrackInformatie)
    End Sub 'tsmiPlakken_Click

    ''' <summary>
    ''' The clipboard is first pasted into a throwaway RichTextBox, so its content can be
    ''' checked for an image before anything reaches the target box. If it holds an image, the
    ''' target is left untouched. If the clipboard holds no text at all, for example only a
    ''' bitmap, nothing is pasted and no message appears.
    ''' </summary>
    Public Sub subLocalDoPasteText(ByRef _RichTextBox As RichTextBox)
        Using objTemp As New RichTextBox

        ' 22/12/2010
        'De tekst eerst in een temp box
        If Clipboard.ContainsText Then
            'Plak de tekst in de Rich textbox
            objTemp.Paste()
            'Controleer of er een afbeelding in staat
            If funcRTFCheckImage(objTemp) Then
                ' The same error 30140 is shown either way. Only the title changes, depending
                ' on whether the wizard is completing an album or adding one.
                If blWizardCompleteren Then
                    ErrorHandling(30140, "Album aanvullen", Me)
                    Exit Sub
                Else
                    ErrorHandling(30140, "Album toevoegen", Me)
                    Exit Sub
                End If
            Else
                'En paste it in the right textbox
                _RichTextBox.Paste()
            End If
        End If
        End Using

    End Sub 'subLocalDoPasteText

    Private Sub tsmiVerwijderen_Click(sender As Object, e As EventArgs) Handles tsmiTrackTextEditVerwijderen.Click
        ' Assigning an empty SelectedRtf removes the selection together with its formatting
        ' and embedded objects. With nothing selected, the text stays as it is.
        rtxtTrackInformatie.SelectedRtf = ""
    End Sub

    Private Sub tsmiAllesSelecteren_Click(sender As Object, e As EventArgs) Handles tsmiTrackTextEditAllesSelecteren.Click
        rtxtTrackInformatie.SelectAll()
    End Sub 'tsmiAllesSelecteren_Click
#End Region


#Region "Tabpage: Albumformulier"
    Private Sub TabControlAlbum_Click(sender As Object, e As EventArgs) Handles TabControlAlbum.Click

        ' Clicking the Albuminfo tab puts the caret in its textbox, so typing can start
        ' straight away.
        If TabControlAlbum.SelectedTab Is tpgAlbumInfo Then
            rtxtAlbumInformatie.Focus()
        ElseIf TabControlAlbum.SelectedTab Is tpgAlbumCredits Then
        End If

    End Sub 'TabControlAlbum_Click

    ''' <summary>
    ''' Each tab is painted by hand from the flags set in OpmaakTabControlAlbum. Bold and
    ''' underlined text marks a tab that holds data. Only the six page names listed below get
    ''' any text drawn. Any other tab page stays blank.
    ''' </summary>
    Private Sub TabControlAlbum_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControlAlbum.DrawItem
        Dim g As Graphics = e.Graphics
        Dim outline As Pen = New Pen(Color.Blue)
        Dim thisFont As Font = Nothing
        Dim pageCurrent As TabPage = TabControlAlbum.TabPages(e.Index)
        Dim tabArea As Rectangle = TabControlAlbum.GetTabRect(e.Index)
        'We have to create a new StringFormat object as in other case this will be stretched in a weird way
        Dim tabFont As StringFormat = New StringFormat()
        Dim selectedBrush As SolidBrush = New SolidBrush(Color.PaleGreen)
        ' Filling with Color.Transparent paints nothing, so an unselected tab keeps the
        ' control's default background. Only the selected tab turns pale green.
        Dim unselectedBrush As SolidBrush = New SolidBrush(Color.Transparent)
        Dim textBrush As SolidBrush = New SolidBrush(Color.Black)

        tabFont.Alignment = StringAlignment.Center
        tabFont.LineAlignment = StringAlignment.Center
        Select Case pageCurrent.Name
            Case "tpgImages"

                If (e.State And DrawItemState.Selected) <> 0 Then
                    'Display the selected TabItem in a green background
                    e.Graphics.FillRectangle(selectedBrush, tabArea)
                Else
                    e.Graphics.FillRectangle(unselectedBrush, tabArea)
                End If
                ' blContainsImages is only as current as the last call to
                ' OpmaakTabControlAlbum.
                If blContainsImages = True Then
                    'Display the images TabItem in a underline on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                Else
                    'Display the images TabItem not underlined on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                End If

            Case "tpgAlbumDetails"
                If (e.State And DrawItemState.Selected) <> 0 Then
                    'Display the selected TabItem in a green background
                    e.Graphics.FillRectangle(selectedBrush, tabArea)
                Else
                    e.Graphics.FillRectangle(unselectedBrush, tabArea)
                End If
                If blContainsAlbumDetails = True Then
                    'Display the images TabItem in a underline on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                Else
                    'Display the images TabItem not underlined on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                End If

            Case "tpgAlbumCredits"
                If (e.State And DrawItemState.Selected) <> 0 Then
                    'Display the selected TabItem in a green background
                    e.Graphics.FillRectangle(selectedBrush, tabArea)
                Else
                    e.Graphics.FillRectangle(unselectedBrush, tabArea)
                End If
                If blContainsAlbumCredits = True Then
                    'Display the images TabItem in a underline on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                Else
                    'Display the images TabItem not underlined on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                End If

            Case "tpgAlbumInfo"
                If (e.State And DrawItemState.Selected) <> 0 Then
                    'Display the selected TabItem in a green background
                    e.Graphics.FillRectangle(selectedBrush, tabArea)
                Else
                    e.Graphics.FillRectangle(unselectedBrush, tabArea)
                End If
                If blContainsAlbumInfo = True Then
                    'Display the images TabItem in a underline on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                Else
                    'Display the images TabItem not underlined on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                End If

            Case "tpgAlbumDiscogs"
                If (e.State And DrawItemState.Selected) <> 0 Then
                    'Display the selected TabItem in a green background
                    e.Graphics.FillRectangle(selectedBrush, tabArea)
                Else
                    e.Graphics.FillRectangle(unselectedBrush, tabArea)
                End If
                If blContainsDiscogsInfo = True Then
                    'Display the images TabItem in a underline on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                Else
                    'Display the images TabItem not underlined on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                End If

            Case "tpgAlbumHDA"
                If (e.State And DrawItemState.Selected) <> 0 Then
                    'Display the selected TabItem in a green background
                    e.Graphics.FillRectangle(selectedBrush, tabArea)
                Else
                    e.Graphics.FillRectangle(unselectedBrush, tabArea)
                End If
                ' blAlbumIsHDA is not computed in OpmaakTabControlAlbum. The HDA tab reflects
                ' whatever value it was last given.
                If blAlbumIsHDA = True Then
                    'Display the images TabItem in a underline on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                Else
                    'Display the images TabItem not underlined on background
                    thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                    g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
                End If

        End Select

        outline.Dispose()
        tabFont.Dispose()
        selectedBrush.Dispose()
        unselectedBrush.Dispose()
        textBrush.Dispose()
        If thisFont IsNot Nothing Then thisFont.Dispose()

    End Sub 'TabControlAlbum_DrawItem

    ''' <summary>
    ''' Every call recomputes all the "contains" flags, whatever the selector. Only the tab text
    ''' is limited to the selected page, or all pages for "ALL". A selector that matches no case
    ''' still refreshes the flags but retitles nothing. With data, a title gets one leading
    ''' space and two trailing spaces. This widens the tab, since the bold, underlined text
    ''' drawn in DrawItem is wider than the plain title.
    ''' </summary>
    Public Sub OpmaakTabControlAlbum(ByVal strInputSelector As Object)

        'Set the global control variables
        If cbAlbumFilmType.Text.Length > 0 Or
           chkAlbumGeremasterd.Checked = True Or
           chkAlbumOngemasterd.Checked = True Or
           chkAlbum1.Checked = True Or
           chkAlbum2.Checked = True Or
           chkAlbum3.Checked = True Or
           cbAlbumFilmTitel.Text.Length > 0 Or
           txtAlbumFilmJaar.Text.Length > 0 Or
           intWinkelID <> 0 Or
           Len(txtAlbumAanschafDatum.Text) > 0 Or
           Len(txtAlbumAanschafPrijs.Text) > 0 Or
           Len(txtAlbumOntvangstDatum.Text) > 0 Or
           srAlbum.Value <> 0 Or
           txtAlbumOpnameDatum.Text.Length > 0 Or
           Len(cbAanschafWinkel.Text) > 0 Then
            blContainsAlbumDetails = True
        Else
            blContainsAlbumDetails = False
        End If

        If lstvwAlbumCredits.Items.Count > 0 Then
            blContainsAlbumCredits = True
        Else
            blContainsAlbumCredits = False
        End If

        If rtxtAlbumInformatie.TextLength > 0 Then
            blContainsAlbumInfo = True
        Else
            blContainsAlbumInfo = False
        End If

        If txtDiscogsReleaseCode.Text.Length > 0 Then
            blContainsDiscogsInfo = True
        Else
            blContainsDiscogsInfo = False
        End If

        ' Only images not marked Deleted count. Two or more always count. Exactly one counts
        ' only when that one image is not a resource image. An empty or missing
        ' list counts as no images.
        If Not IsNothing(caicX.lstAlbumImages) Then
            If caicX.lstAlbumImages.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted).Count > 0 Then
                If caicX.lstAlbumImages.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted).Count > 1 Then
                    blContainsImages = True
                Else
                    If caicX.lstAlbumImages.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted).Count = 1 And
                      caicX.lstAlbumImages.Find(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted).IsResourceImage = False Then
                        blContainsImages = True
                    Else
                        blContainsImages = False
                    End If
                End If
            Else
                blContainsImages = False
            End If
        Else
            blContainsImages = False
        End If

        ' The selector is compared as a string against "ALL" and against the tab page Names.
        ' This is why callers pass a tpg...Name value.
        Select Case strInputSelector
            Case "ALL"
                If blContainsAlbumDetails = True Then
                    tpgAlbumDetails.Text = " Details  "
                Else
                    tpgAlbumDetails.Text = "Details"
                End If

                If blContainsAlbumInfo = True Then
                    tpgAlbumInfo.Text = " Albuminfo  "
                Else
                    tpgAlbumInfo.Text = "Albuminfo"
                End If

                If blContainsAlbumCredits = True Then
                    tpgAlbumCredits.Text = " Credits  "
                Else
                    tpgAlbumCredits.Text = "Credits"
                End If

                If blContainsDiscogsInfo = True Then
                    tpgAlbumDiscogs.Text = " Discogs  "
                Else
                    tpgAlbumDiscogs.Text = "Discogs"
                End If

                If blAlbumIsHDA = True Then
                    tpgAlbumHDA.Text = " Harddiskaudio  "
                Else
                    tpgAlbumHDA.Text = "Harddiskaudio"
                End If

                If blContainsImages = True Then
                    tpgImages.Text = " Afbeeldingen  "
                Else
                    tpgImages.Text = "Afbeeldingen"
                End If

            Case tpgAlbumDetails.Name
                If blContainsAlbumDetails = True Then
                    tpgAlbumDetails.Text = " Details  "
                Else
                    tpgAlbumDetails.Text = "Details"
                End If

            Case tpgAlbumCredits.Name
                If blContainsAlbumCredits = True Then
                    tpgAlbumCredits.Text = " Credits  "
                Else
                    tpgAlbumCredits.Text = "Credits"
                End If

            Case tpgAlbumInfo.Name
                If blContainsAlbumInfo = True Then
                    tpgAlbumInfo.Text = " Albuminfo  "
                Else
                    tpgAlbumInfo.Text = "Albuminfo"
                End If

            Case tpgAlbumDiscogs.Name
                If blContainsDiscogsInfo = True Then
                    tpgAlbumDiscogs.Text = " Discogs  "
                Else
                    tpgAlbumDiscogs.Text = "Discogs"
                End If

            Case tpgAlbumHDA.Name
                If blAlbumIsHDA = True Then
                    tpgAlbumHDA.Text = " Harddiskaudio  "
                Else
                    tpgAlbumHDA.Text = "Harddiskaudio"
                End If

            Case tpgImages.Name
                If blContainsImages = True Then
                    tpgImages.Text = " Afbeeldingen  "
                Else
                    tpgImages.Text = "Afbeeldingen"
                End If

        End Select 'Select Case strInputSelector
    End Sub 'OpmaakTabControlAlbum

    ''' <summary>
    ''' A String compared with Nothing is treated as empty in VB, so an empty box is skipped and
    ''' no error appears. After brackets are stripped, funcConvertDate either normalises the
    ''' date or returns "". An invalid date therefore clears the box before error 30262 is
    ''' shown.
    ''' </summary>
    Private Sub txtAlbumAanschafDatum_Leave(sender As Object, e As EventArgs) Handles txtAlbumAanschafDatum.Leave

        If txtAlbumAanschafDatum.Text <> Nothing Then
            'Verwijder eventuele haakjes
            txtAlbumAanschafDatum.Text = DoDeleteHaakje(txtAlbumAanschafDatum.Text)

            'Forceer een correct datumformaat! Verifoeer geldigheid van datum is true
            txtAlbumAanschafDatum.Text = funcConvertDate(txtAlbumAanschafDatum.Text)
            If txtAlbumAanschafDatum.Text = "" Then
                ErrorHandling(30262, Me.Text, Me)
            End If
        End If
    End Sub 'txtAlbumAanschafDatum_Leave

    ''' <summary>
    ''' The text is tested for a number without a leading euro sign. Mid is 1-based, so the
    ''' start position skips the prefix. For example, "€ 12,50" starts at 3 and gives "12,50",
    ''' "€12,50" starts at 2, and "12,50" starts at 1, which is the whole text. A value that
    ''' fails the check is cleared and error 30050 is shown.
    ''' </summary>
    Private Sub txtAlbumAanschafPrijs_Leave(sender As Object, e As EventArgs) Handles txtAlbumAanschafPrijs.Leave

        If Len(txtAlbumAanschafPrijs.Text) > 0 Then

            'Verwijder eventuele haakjes
            txtAlbumAanschafPrijs.Text = DoDeleteHaakje(txtAlbumAanschafPrijs.Text)

            Dim intEuroLenght As Int16

            'Indien in het getal de eurotekens zitten, sluit deze dan uit om het getal te testen.
            'Anders crashed het systeem 
            If Mid(txtAlbumAanschafPrijs.Text, 1, 2) = "€ " Then
                intEuroLenght = 3
            ElseIf Mid(txtAlbumAanschafPrijs.Text, 1, 1) = "€" Then
                intEuroLenght = 2
            Else
                intEuroLenght = 1
            End If

            If CheckOpNumeriekeInput(Mid(txtAlbumAanschafPrijs.Text, intEuroLenght), True) = True Then
                txtAlbumAanschafPrijs.Text = ReturnAanschafPrijs(Mid(txtAlbumAanschafPrijs.Text, intEuroLenght))

            Else
                txtAlbumAanschafPrijs.Text = ""
                ErrorHandling(30050, Me.Text, Me)
            End If
        End If
    End Sub 'txtAlbumAanschafPrijs_Leave

    ''' <summary>
    ''' This follows the same rules as the purchase date: empty is allowed, and an invalid date
    ''' is cleared and reported with 30262.
    ''' </summary>
    Private Sub txtAlbumOntvangstDatum_Leave(sender As Object, e As EventArgs) Handles txtAlbumOntvangstDatum.Leave

        If txtAlbumOntvangstDatum.Text <> Nothing Then
            'Verwijder eventuele haakjes
            txtAlbumOntvangstDatum.Text = DoDeleteHaakje(txtAlbumOntvangstDatum.Text)

            'Forceer een correct datumformaat! Verifoeer geldigheid van datum is true
            txtAlbumOntvangstDatum.Text = funcConvertDate(txtAlbumOntvangstDatum.Text)
            If txtAlbumOntvangstDatum.Text = "" Then
                ErrorHandling(30262, Me.Text, Me)
            End If
        End If 'txtAlbumOntvangstDatum.Text = Nothing
    End Sub 'txtAlbumOntvangstDatum_Leave

    Private Sub chkAlbumGeremasterd_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlbumGeremasterd.CheckedChanged

        ' While album data is loading, setting the checkbox must not prompt the user or
        ' retitle the tab. This handler does nothing at all during that time.
        If blInitializingAlbumData = False Then
            Dim blContainsTracks As Boolean = False
            If GetCountOfTrackOfAlbum(intAlbumID, pub_DB_Server_Type) > 0 Then
                blContainsTracks = True
            End If

            ' The offer to update the tracks only appears for an album in the collection that
            ' has at least one track in the database for intAlbumID.
            If blInVerzameling = True And
               blInitializingAlbumData = False And
               blContainsTracks = True Then
                If CustomMessagebox(Me.Text,
                                    Me,
                                    "Wil je 'Geremasterd' van de onderliggende tracks ook aanpassen?",
                                    enumButtonType.TypeYesNo,
                                    enumIconType.TypeQuestion) Then
                    Dim frmAlbumAanpassingDoorvoeren As New Frm_214

                    'Geef de geselecteerde albumID mee naar het formulier
                    frmAlbumAanpassingDoorvoeren.interface_intAlbumID = intAlbumID
                    frmAlbumAanpassingDoorvoeren.interface_strSelector = "GEREMASTERD"
                    ' The new checked state is passed as it is, so unchecking is pushed to the
                    ' tracks as well as checking.
                    frmAlbumAanpassingDoorvoeren.interface_blNewValueID = chkAlbumGeremasterd.Checked
                    frmAlbumAanpassingDoorvoeren.interface_Mediumtype = comMediumtype
                    DoCenterPopupForm(frmAlbumAanpassingDoorvoeren, Me)
                    ' ShowDialog blocks until Frm_214 closes. The count of changed tracks is
                    ' reported only when it closes with OK.
                    frmAlbumAanpassingDoorvoeren.ShowDialog()
                    If frmAlbumAanpassingDoorvoeren.DialogResult = DialogResult.OK Then
                        CustomMessagebox(Me.Text, Me,
                                            "MuziekDatabase heeft " & _
                                            CInt(frmAlbumAanpassingDoorvoeren.interface_intCountOfTracksModified) &
                                            " tracks aangepast!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                    End If
                End If
            End If
            OpmaakTabControlAlbum(tpgAlbumDetails.Name)
        End If
    End Sub 'chkAlbumGeremasterd_CheckedChanged


    ''' <summary>
    ''' Unlike the Geremasterd handler, this one has no outer initialising guard. The track
    ''' count query and the Details retitle also run while data loads. Only the prompt is
    ''' suppressed then.
    ''' </summary>
    Private Sub chkAlbumOngemasterd_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlbumOngemasterd.CheckedChanged
        Dim blContainsTracks As Boolean = False
        If GetCountOfTrackOfAlbum(intAlbumID, pub_DB_Server_Type) > 0 Then
            blContainsTracks = True
        End If

        If blInVerzameling = True And
                 blInitializingAlbumData = False And
                 blContainsTracks = True Then
            If CustomMessagebox(Me.Text,
                                Me,
                                "Wil je 'Ongemasterd' van de onderliggende tracks ook aanpassen?",
                                enumButtonType.TypeYesNo,
                                enumIconType.TypeQuestion) Then
                Dim frmAlbumAanpassingDoorvoeren As New Frm_214

                'Geef de geselecteerde albumID mee naar het formulier
                frmAlbumAanpassingDoorvoeren.interface_intAlbumID = intAlbumID
                frmAlbumAanpassingDoorvoeren.interface_strSelector = "ONGEMASTERD"
                ' Both checked and unchecked states are forwarded to Frm_214 under the
                ' "ONGEMASTERD" selector.
                frmAlbumAanpassingDoorvoeren.interface_blNewValueID = chkAlbumOngemasterd.Checked
                frmAlbumAanpassingDoorvoeren.interface_Mediumtype = comMediumtype
                DoCenterPopupForm(frmAlbumAanpassingDoorvoeren, Me)
                frmAlbumAanpassingDoorvoeren.ShowDialog()
                If frmAlbumAanpassingDoorvoeren.DialogResult = DialogResult.OK Then
                    CustomMessagebox(Me.Text, Me,
                                        "MuziekDatabase heeft " & _
                                        CInt(frmAlbumAanpassingDoorvoeren.interface_intCountOfTracksModified) &
                                        " tracks aangepast!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                End If
            End If
        End If
        ' This runs after any dialog closes, so the Details tab reflects the new checkbox
        ' state whether or not tracks were updated.
        OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub 'chkAlbumOngemasterd_CheckedChanged

    ''' <summary>
    ''' Each of these checkboxes is part of the Details condition, so any change can switch the
    ''' tab's marking.
    ''' </summary>
    Private Sub chkAlbum1_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlbum1.CheckedChanged
        OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub 'chkAlbum1_CheckedChanged

    Private Sub chkAlbum2_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlbum2.CheckedChanged
        OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub 'chkAlbum2_CheckedChanged

    Private Sub chkAlbum3_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlbum3.CheckedChanged
        OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub 'chkAlbum3_CheckedChanged

    ''' <summary>
    ''' Adding the credit first is needed before the Credits tab is retitled, because
    ''' blContainsAlbumCredits is read from lstvwAlbumCredits.Items.Count.
    ''' </summary>
    Private Sub btnToevoegenAlbumCredit_Click(sender As Object, e As EventArgs) Handles btnAlbumCreditAdd.Click

        subCreditAddToListview(lstvwAlbumCredits, lstAlbumCredits, Me, "ALBUM", True)
        subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)
        OpmaakTabControlAlbum(tpgAlbumCredits.Name)

    End Sub 'btnToevoegenAlbumCredit_Click

#End Region

End Class
