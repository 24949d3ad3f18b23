Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' A node of the album content tree; TrackID and ArtistID are 0 on the album node itself.
''' </summary>
Public Class cstmTreenode_243
    Inherits TreeNode
    ''' <summary>
    ''' The album node gets the album artist's ID in subLocalGetAlbumContents, so only TrackID = 0
    ''' tells it apart from a track node; cmsAlbumInhoud_Opening relies on that.
    ''' </summary>
    Public Property TrackID As Integer
    Public Property ArtistID As Integer
End Class

Partial Public Class Frm_243
    Inherits System.Windows.Forms.Form

#Region "Declaraties"

    ''' <summary>
    ''' Falls back to Me at load. subLocalUpdateCallingFormTitle checks its Name to pass title
    ''' changes on to Frm_108.
    ''' </summary>
    Private frmCallingForm As Form
    ''' <summary>
    ''' The artist, title, genre and label IDs below come from TBL_502, are replaced by the
    ''' Validating handlers and are written back on save. 0 means none; for artist, title or genre
    ''' that blocks saving, and for label it is stored as NULL.
    ''' </summary>
    Private intAlbumArtiestID As Integer
    Private intAlbumTitelID As Integer
    Private intAlbumGenreID As Integer
    Private intAlbumLabelID As Integer
    ''' <summary>
    ''' Passed unchanged to subGetAlbumOrTrackCredits on load and to subSaveAlbumOrTrackCredits on
    ''' save.
    ''' </summary>
    Private intCreditVerzamelingID As Integer
    ''' <summary>
    ''' Decides whether the folder tab stays and the file list is filled. It is also the key under
    ''' which the tab order is read on load and saved on closing.
    ''' </summary>
    Private blAlbumIsHDA As Boolean
    ''' <summary>
    ''' Number of picture boxes in the gallery, set by subLocalCreateImageGalleryContainers;
    ''' subLocalAlbumImageShift pages through the images in steps bounded by it.
    ''' </summary>
    Private shntGalleryCount As Int16

#End Region

#Region "Public interface properties"

    ''' <summary>
    ''' Must be set before the form loads, because Load reads the TBL_502 row and the TBL_503 tracks
    ''' by this ID.
    ''' </summary>
    Public Property interface_intAlbumID As Integer
        Get
            Return intAlbumID
        End Get
        Set(value As Integer)
            intAlbumID = value
        End Set
    End Property

    ''' <summary>
    ''' Optional: when it is left unset, Load uses the form itself.
    ''' </summary>
    Public Property interface_frmCallingForm As Form
        Get
            Return frmCallingForm
        End Get
        Set(value As Form)
            frmCallingForm = value
        End Set
    End Property

#End Region

    Public Sub New()

        ' The InitializeComponent() call is required by the Windows Form Designer.
        InitializeComponent()

        ' The artist suggestions come only from TBL_101 rows whose ALIAS_ARTIEST_ID appears as
        ' ARTIEST_ID in TBL_501. The Enter handlers run the same queries again only after a new
        ' value was added.
        subPopulateTextBoxAutoCompleteSource(txtArtist, "SELECT TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_501 ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID ORDER BY TBL_101.ARTIEST")
        subPopulateTextBoxAutoCompleteSource(txtTitle, "SELECT TBL_102.TITEL FROM TBL_102 ORDER BY TBL_102.TITEL;")
        subPopulateTextBoxAutoCompleteSource(txtGenre, "SELECT TBL_104.GENRE FROM TBL_104 ORDER BY TBL_104.GENRE;")
        subPopulateTextBoxAutoCompleteSource(txtLabel, "SELECT TBL_105.LABEL FROM TBL_105 ORDER BY TBL_105.LABEL;")

    End Sub

#Region "Laden"

    Private Sub Frm_243_Load(sender As Object, e As EventArgs) Handles Me.Load

        lstAlbumCredits = New List(Of ClassTrackCredit)
        ' Discogs folders are fetched only for an authorized account; otherwise the empty list
        ' leaves the folder combo in subLocalGetDiscogsState unfilled.
        lstDiscogsCollectionFolders = If(blGlobalDiscogsAuthorizedForAccount, funcDiscogsGetCollectionFolders(strGlobalDiscogsUserName, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret), New List(Of class_DiscogsCollectionFolders))
        caicX = New class_AlbumImageCollection
        ' Stays "" unless subLocalGetAlbumDetails finds a harddisk album; the image loading below
        ' uses it.
        strCurrentHDALocation = ""
        If IsNothing(frmCallingForm) Then frmCallingForm = Me

        cbFilmType.Items.Clear()
        ' The empty first entry stands for no film type; subLocalGetAlbumDetails maps the stored
        ' type codes onto the other four captions.
        cbFilmType.Items.AddRange(New Object() {"", "Film", "TV-serie", "Musical", "(Rock)opera"})
        cbFilmType.Tag = ""

        ' The order matters. The details set the IDs, the HDA flag and the artist and title text
        ' that the content tree, credits, images, Discogs state and tab order all use.
        subLocalGetAlbumDetails()
        subLocalGetAlbumContents()
        subInitializeTextEditor(tscbFont1, tscbFontSize1, ToolStripColorPicker2, rtxtAlbumInformatie, tsbUndo1, tsbRedo1)

        subGetAlbumOrTrackCredits(intCreditVerzamelingID, lstvwAlbumCredits, lstAlbumCredits, "ALBUM")
        subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)

        subLocalCreateImageGalleryContainers()
        subLocalGetAlbumImageCollection()
        ' The main image can only be shown after the collection has been loaded.
        subLocalShowMainImage()

        subLocalGetDiscogsState()
        subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)

        GetArtiestTabPagesOrder(Me.Name, blAlbumIsHDA, TabControl1)
        ' "ALL" is run only after every tab has its data, so each caption's data mark is correct.
        OpmaakTabControl("ALL")

        Me.Text = "Album: " & txtArtist.Text & " - " & txtTitle.Text

    End Sub

    ''' <summary>
    ''' Reads the TBL_502 row of intAlbumID into the window.
    ''' </summary>
    Private Sub subLocalGetAlbumDetails()

        ' If no row is found, every ID stays 0 and the name boxes stay empty, so the check in
        ' subLocalSaveAlbumDetails refuses to save.
        Dim dtAlbum As DataTable = funcParameterSelect("SELECT * FROM TBL_502 WHERE TBL_502.ALBUM_ID = @ALBUM_ID", "Frm_243.subLocalGetAlbumDetails", intAlbumID)
        If IsNothing(dtAlbum) OrElse dtAlbum.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dtAlbum.Rows(0)

        intAlbumArtiestID = NZ_int(dr("ARTIEST_ID"), 0)
        intAlbumTitelID = NZ_int(dr("TITEL_ID"), 0)
        intAlbumGenreID = NZ_int(dr("GENRE_ID"), 0)
        intAlbumLabelID = NZ_int(dr("LABEL_ID"), 0)
        intCreditVerzamelingID = NZ_int(dr("CREDIT_VERZAMELING_ID"), 0)
        intFilmID = NZ_int(dr("FILM_ID"), 0)
        ' Converted to Int16 for the rating control and the WAARDERING parameter.
        intUserRating = CShort(NZ_int(dr("WAARDERING"), 0))
        intImageCollectionID = NZ_int(dr("IMAGE_COLLECTION_ID"), 0)
        intDiscogsID = NZ_int(dr("DISCOGS_ID"), 0)
        blAlbumIsHDA = NZ_bl(dr("IS_HDA"), False)

        txtArtist.Text = funcTrackGetName("ARTIEST", "TBL_101", "ARTIEST_ID", intAlbumArtiestID)
        txtTitle.Text = funcTrackGetName("TITEL", "TBL_102", "TITEL_ID", intAlbumTitelID)
        txtGenre.Text = funcTrackGetName("GENRE", "TBL_104", "GENRE_ID", intAlbumGenreID)
        txtLabel.Text = funcTrackGetName("LABEL", "TBL_105", "LABEL_ID", intAlbumLabelID)
        ' Tag holds the last accepted text. Validating compares with it to detect a change and
        ' restores it on cancel; "do_refresh" temporarily replaces it to ask the Enter handler to
        ' reload the suggestions.
        For Each txt As TextBox In New TextBox() {txtArtist, txtTitle, txtGenre, txtLabel}
            txt.Tag = txt.Text
        Next

        ' Dates are shown as dd-MM-yyyy, the same layout funcLocalTextToDate parses on save, so
        ' unchanged dates are stored again as they were.
        txtAanschafDatum.Text = funcLocalDateToText(dr("AANSCHAFDATUM_SYS"))
        txtOntvangstDatum.Text = funcLocalDateToText(dr("ONTVANGSTDATUM_SYS"))
        txtOpnameDatum.Text = funcLocalDateToText(dr("OPNAME_DATUM_SYS"))
        If IsDBNull(dr("AANSCHAFPRIJS")) Then
            txtAanschafPrijs.Text = ""
        Else
            ' Always two decimals, in the current culture, so 12.5 shows as "12.50" or "12,50".
            txtAanschafPrijs.Text = CDec(dr("AANSCHAFPRIJS")).ToString("0.00")
        End If

        srAlbum.Value = intUserRating

        Dim strInfo As String = NZ_str(dr("INFO"), "")
        ' INFO may hold RTF or plain text. Save always writes rtxtAlbumInformatie.Rtf, so after
        ' the first save it is RTF.
        If IsRTF(strInfo) Then
            rtxtAlbumInformatie.Rtf = strInfo
        Else
            rtxtAlbumInformatie.Text = strInfo
        End If

        If intFilmID <> 0 Then
            Dim _FilmData As class_FilmData = FilmInfoGetByID(intFilmID, pub_DB_Server_Type)
            ' intFilmID is copied before the film controls are filled and put back afterwards, so
            ' it ends up as the stored ID whatever happens to it in between.
            Dim _intFilmID As Integer = intFilmID
            ' An unknown type code leaves cbFilmType empty.
            Select Case _FilmData.strFilmType
                Case "FILM" : cbFilmType.Text = "Film"
                Case "TVSERIE" : cbFilmType.Text = "TV-serie"
                Case "MUSICAL" : cbFilmType.Text = "Musical"
                Case "OPERA" : cbFilmType.Text = "(Rock)opera"
            End Select
            cbFilmTitel.Text = _FilmData.strFilmName
            txtFilmJaar.Text = _FilmData.strFilmYear
            intFilmID = _intFilmID
            btnFilmEdit.Enabled = True
        Else
            ' Without a film, the title and year boxes are disabled and btnFilmEdit keeps its
            ' designer state.
            cbFilmTitel.Enabled = False
            txtFilmJaar.Enabled = False
        End If

        If blAlbumIsHDA Then
            strCurrentHDALocation = NZ_str(dr("HDA_LOCATIE"), "")
            txtHDALocatie.Text = strCurrentHDALocation
        Else
            ' Non-harddisk albums lose the folder tab, and strCurrentHDALocation stays "".
            TabControl1.TabPages.Remove(tpgFolder)
        End If

    End Sub

    Private Function funcLocalDateToText(ByVal objDate As Object) As String
        If IsNothing(objDate) OrElse IsDBNull(objDate) Then Return ""
        ' Values that CDate cannot convert give "" instead of an exception.
        Try
            Return CDate(objDate).ToString("dd-MM-yyyy")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fills the content tree (album node with its tracks) and, for a harddisk album, the folder
    ''' list with the audio files of the tracks.
    ''' </summary>
    Private Sub subLocalGetAlbumContents()

        ' Both lists are cleared because the real-time update handlers call this method again on
        ' an already filled window.
        trvwAlbumInhoud.Nodes.Clear()
        lstvFolderInhoud.Items.Clear()

        Dim _AlbumNode As New cstmTreenode_243
        _AlbumNode.Text = txtArtist.Text & " - " & txtTitle.Text
        _AlbumNode.ArtistID = intAlbumArtiestID
        trvwAlbumInhoud.Nodes.Add(_AlbumNode)

        Dim dtTracks As DataTable = funcParameterSelect("SELECT TBL_503.TRACK_ID, TBL_503.ARTIEST_ID, TBL_503.TRACKNUMMER, TBL_503.DISC_OR_SIDE, TBL_503.HDA_BESTAND_LOCATIE, TBL_503.HDA_BESTAND_NAAM, TBL_101.ARTIEST, TBL_102.TITEL " &
                                                          "FROM (TBL_503 INNER JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID) INNER JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID " &
                                                          "WHERE TBL_503.ALBUM_ID = @ALBUM_ID ORDER BY TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER", "Frm_243.subLocalGetAlbumContents", intAlbumID)
        ' When the query returns Nothing, the tree holds only the album node and it is not
        ' expanded.
        If IsNothing(dtTracks) Then Exit Sub

        For Each dr As DataRow In dtTracks.Rows
            Dim _TrackNode As New cstmTreenode_243
            _TrackNode.TrackID = NZ_int(dr("TRACK_ID"), 0)
            _TrackNode.ArtistID = NZ_int(dr("ARTIEST_ID"), 0)
            ' The node Name is the track ID as text, so track 57 gets the key "57". The folder
            ' list item below uses the same key.
            _TrackNode.Name = CStr(_TrackNode.TrackID)
            ' Track number 3 by artist A with title T gives "03. A - T"; a number of 0 or NULL
            ' gives "A - T". subLocalRealTimeUpdateAttributeChangedTitle relies on the " - title"
            ' ending.
            _TrackNode.Text = If(NZ_int(dr("TRACKNUMMER"), 0) = 0, "", NZ_int(dr("TRACKNUMMER"), 0).ToString("00") & ". ") & NZ_str(dr("ARTIEST"), "") & " - " & NZ_str(dr("TITEL"), "")
            _AlbumNode.Nodes.Add(_TrackNode)

            ' Only tracks with a file name are listed, so the file list can be shorter than the
            ' tree.
            If blAlbumIsHDA AndAlso NZ_str(dr("HDA_BESTAND_NAAM"), "").Length > 0 Then
                Dim lvwItem As New ListViewItem
                lvwItem.Name = CStr(_TrackNode.TrackID)
                lvwItem.Text = NZ_str(dr("HDA_BESTAND_NAAM"), "")
                ' Location and name are joined without a separator, so the path is only right when
                ' the stored location ends with one.
                lvwItem.Tag = NZ_str(dr("HDA_BESTAND_LOCATIE"), "") & NZ_str(dr("HDA_BESTAND_NAAM"), "")
                lstvFolderInhoud.Items.Add(lvwItem)
            End If
        Next
        _AlbumNode.Expand()
        subAdjustColumnWidthsOfListviews(lstvFolderInhoud)

    End Sub

    Private Sub subLocalGetDiscogsState()
        ' Unknown is the default. It stays when there is no Discogs ID, no TBL_035 row, or a row
        ' that is neither in the collection nor on the wanted list.
        dsCurrentDiscogsState = enumDiscogsState.Unknown
        If intDiscogsID = 0 Then Exit Sub
        Dim dtDiscogs As DataTable = funcParameterSelect("SELECT * FROM TBL_035 WHERE TBL_035.DISCOGS_ID = @DISCOGS_ID", "Frm_243.subLocalGetDiscogsState", intDiscogsID)
        If IsNothing(dtDiscogs) OrElse dtDiscogs.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dtDiscogs.Rows(0)
        intDiscogsTableIndex = NZ_int(dr("ID"), 0)
        intDiscogsReleaseCode = NZ_int(dr("RELEASE_CODE"), 0)
        intDiscogsFolderID = NZ_int(dr("FOLDER_ID"), 0)
        intDiscogsInstanceID = NZ_int(dr("INSTANCE_ID"), 0)
        txtDiscogsReleaseCode.Text = If(intDiscogsReleaseCode = 0, "", CStr(intDiscogsReleaseCode))
        ' When both flags are set, the collection wins over the wanted list.
        If NZ_bl(dr("IN_COLLECTION"), False) Then
            dsCurrentDiscogsState = enumDiscogsState.InCollection
        ElseIf NZ_bl(dr("IN_WANTEDLIST"), False) Then
            dsCurrentDiscogsState = enumDiscogsState.Wanted
        End If
        For Each dcf As class_DiscogsCollectionFolders In lstDiscogsCollectionFolders
            cbDiscogsFolder.Items.Add(dcf.name)
            ' The folder matching FOLDER_ID is selected and kept in strOldDiscogsFolderName as the
            ' starting value. If none matches, the combo shows no folder.
            If dcf.id = intDiscogsFolderID Then cbDiscogsFolder.Text = dcf.name : strOldDiscogsFolderName = dcf.name
        Next
    End Sub

#End Region

#Region "Opslaan"

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The window closes only after a successful save; a refused save leaves it open with the
        ' data as typed.
        If subLocalSaveAlbumDetails() Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Frm_243_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Escape also saves before closing, and does not close when saving is refused. The form's
        ' KeyUp sees keys typed in child controls only when KeyPreview is on.
        If e.KeyCode = Keys.Escape Then
            If subLocalSaveAlbumDetails() Then Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the album (TBL_502), its credits and its images. An album without artist, title or
    ''' genre is not saved.
    ''' </summary>
    Public Function subLocalSaveAlbumDetails() As Boolean

        ' ValidateChildren runs every Validating handler first, so text typed but not yet
        ' validated is turned into IDs. A cancelled handler stops the save.
        If Me.ValidateChildren() = False Then Return False

        ' Both the ID and the text are checked. Clearing a box already sets its ID to 0 in
        ' Validating.
        If intAlbumArtiestID = 0 Or intAlbumTitelID = 0 Or intAlbumGenreID = 0 Or txtArtist.Text.Length = 0 Or txtTitle.Text.Length = 0 Or txtGenre.Text.Length = 0 Then
            CustomMessagebox(Me.Text, Me, "Een album moet een artiest, een titel en een genre hebben." & vbNewLine & "Het album is niet opgeslagen.", enumButtonType.TypeOK, enumIconType.TypeWarning)
            Return False
        End If

        ' An empty or unparsable price is stored as NULL. The euro sign is stripped, so "€ 12,50"
        ' becomes "12,50", which is parsed in the current culture.
        Dim objPrijs As Object = DBNull.Value
        If txtAanschafPrijs.Text.Trim.Length > 0 Then
            Dim decPrijs As Decimal
            If Decimal.TryParse(txtAanschafPrijs.Text.Replace("€", "").Trim, decPrijs) Then objPrijs = decPrijs
        End If

        ' The image collection is written only when a non-placeholder image was created, changed
        ' or deleted. The collection ID is read back afterwards, in case saving assigned one.
        If Not IsNothing(caicX.lstAlbumImages) AndAlso caicX.lstAlbumImages.Exists(Function(x) x.DatabaseAction <> enumDatabaseAction.NotModified And Not x.IsResourceImage) Then
            caicX.ImageCollectionID = intImageCollectionID
            subSaveAlbumImageCollection(intAlbumID, caicX)
            intImageCollectionID = caicX.ImageCollectionID
        End If

        ' The parameters are positional and must stay in the order of the @ names. A label or film
        ' of 0 and an unparsable date become NULL, and DATUM_WIJZIG gets the current time.
        funcParameterRun("UPDATE TBL_502 SET ARTIEST_ID = @ARTIEST_ID, TITEL_ID = @TITEL_ID, GENRE_ID = @GENRE_ID, LABEL_ID = @LABEL_ID, FILM_ID = @FILM_ID, WAARDERING = @WAARDERING, " &
                        "AANSCHAFDATUM_SYS = @AANSCHAFDATUM, ONTVANGSTDATUM_SYS = @ONTVANGSTDATUM, OPNAME_DATUM_SYS = @OPNAMEDATUM, AANSCHAFPRIJS = @AANSCHAFPRIJS, " &
                        "INFO = @INFO, DATUM_WIJZIG = @DATUM_WIJZIG WHERE TBL_502.ALBUM_ID = @ALBUM_ID",
                        intAlbumArtiestID, intAlbumTitelID, intAlbumGenreID, If(intAlbumLabelID = 0, CObj(DBNull.Value), intAlbumLabelID), If(intFilmID = 0, CObj(DBNull.Value), intFilmID), intUserRating,
                        funcLocalTextToDate(txtAanschafDatum.Text), funcLocalTextToDate(txtOntvangstDatum.Text), funcLocalTextToDate(txtOpnameDatum.Text), objPrijs,
                        DoDeleteHaakje(NZ_str(rtxtAlbumInformatie.Rtf, "")), Now, intAlbumID)

        ' Credits are written after the album row, under the same credit collection ID that was
        ' read on load.
        subSaveAlbumOrTrackCredits(intAlbumID, intCreditVerzamelingID, lstAlbumCredits, "ALBUM")

        Return True

    End Function

    ''' <summary>
    ''' Only the exact dd-MM-yyyy layout is accepted, independent of culture. Any other text, for
    ''' example one using slashes, becomes DBNull.
    ''' </summary>
    Private Function funcLocalTextToDate(ByVal strDate As String) As Object
        Dim dtDate As Date
        If Date.TryParseExact(strDate, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtDate) Then Return dtDate
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' Only the purchase and receipt dates are reformatted on leaving. If funcConvertDate gives "",
    ''' error 30262 is shown and the empty box is later saved as NULL.
    ''' </summary>
    Private Sub txtDatum_Leave(sender As Object, e As EventArgs) Handles txtAanschafDatum.Leave, txtOntvangstDatum.Leave
        Dim txt As TextBox = DirectCast(sender, TextBox)
        If txt.Text <> "" Then
            txt.Text = funcConvertDate(DoDeleteHaakje(txt.Text))
            If txt.Text = "" Then ErrorHandling(30262, Text, Me, "")
        End If
    End Sub

    Private Sub txtAanschafPrijs_Leave(sender As Object, e As EventArgs) Handles txtAanschafPrijs.Leave
        ' The price is reformatted by ReturnAanschafPrijs on leaving; an empty box is left as it
        ' is.
        If txtAanschafPrijs.Text <> "" Then txtAanschafPrijs.Text = ReturnAanschafPrijs(txtAanschafPrijs.Text)
    End Sub

#End Region

#Region "Artiest, titel, genre, label"

    ''' <summary>
    ''' The suggestions are reloaded only after a Validating handler added or renamed a value. Tag
    ''' then holds the accepted text again, as Validating expects.
    ''' </summary>
    Private Sub subLocalRefreshAutoComplete(ByVal _TextBox As TextBox, ByVal _SQL As String)
        If CStr(_TextBox.Tag) = "do_refresh" Then
            subPopulateTextBoxAutoCompleteSource(_TextBox, _SQL)
            _TextBox.Tag = _TextBox.Text
        End If
    End Sub

    Private Sub txtArtist_Enter(sender As Object, e As EventArgs) Handles txtArtist.Enter
        subLocalRefreshAutoComplete(txtArtist, "SELECT TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_501 ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID ORDER BY TBL_101.ARTIEST")
    End Sub

    Private Sub txtTitle_Enter(sender As Object, e As EventArgs) Handles txtTitle.Enter
        subLocalRefreshAutoComplete(txtTitle, "SELECT TBL_102.TITEL FROM TBL_102 ORDER BY TBL_102.TITEL;")
    End Sub

    Private Sub txtGenre_Enter(sender As Object, e As EventArgs) Handles txtGenre.Enter
        subLocalRefreshAutoComplete(txtGenre, "SELECT TBL_104.GENRE FROM TBL_104 ORDER BY TBL_104.GENRE;")
    End Sub

    Private Sub txtLabel_Enter(sender As Object, e As EventArgs) Handles txtLabel.Enter
        subLocalRefreshAutoComplete(txtLabel, "SELECT TBL_105.LABEL FROM TBL_105 ORDER BY TBL_105.LABEL;")
    End Sub

    ''' <summary>
    ''' Unlike title and genre, there is no Tag comparison, so every non-empty value is cleaned,
    ''' converted and looked up again on each validation.
    ''' </summary>
    Private Sub txtArtist_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtArtist.Validating

        If Not txtArtist.Text.Length > 0 Then
            intAlbumArtiestID = 0
            Exit Sub
        End If

        Dim _strArtistName As String = DoDeleteHaakje(txtArtist.Text)
        _strArtistName = DoTekstConversie(_strArtistName, intGlobalTxtConvert_Album_Artist)
        txtArtist.Text = _strArtistName
        Dim _ArtistNameRecord As classTextboxSuggestionListArtist = GetArtistID(_strArtistName, pub_DB_Server_Type)

        If _ArtistNameRecord.ARTIEST_ID = 0 Then
            ' For an unknown artist, Frm_325 can add it. On Cancel or No, the previous text comes
            ' back from Tag and e.Cancel keeps the focus; intAlbumArtiestID keeps its previous
            ' value.
            If CustomMessagebox(Me.Text, Me, "De artiest " & vbNewLine & _strArtistName & vbNewLine & "bestaat niet, wil je deze artiest toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
                Dim _frm325 As New Frm_325
                _frm325.interface_FormMode = enumFormMode.Add
                _frm325.interface_strArtistName = _strArtistName
                _frm325.ShowDialog()
                If _frm325.DialogResult = DialogResult.OK Then
                    intAlbumArtiestID = _frm325.interface_intArtiestID
                    txtArtist.Text = _frm325.interface_strArtistName
                    txtArtist.Tag = "do_refresh"
                Else
                    txtArtist.Text = CStr(txtArtist.Tag)
                    e.Cancel = True
                End If
            Else
                txtArtist.Text = CStr(txtArtist.Tag)
                e.Cancel = True
            End If
        Else
            intAlbumArtiestID = _ArtistNameRecord.ARTIEST_ID
            txtArtist.Text = _ArtistNameRecord.ARTIEST
        End If

    End Sub

    Private Sub txtTitle_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating

        ' An unchanged title does nothing. An empty title clears the ID, so the album cannot be
        ' saved.
        If txtTitle.Tag = txtTitle.Text Then Exit Sub
        If txtTitle.Text.Length = 0 Then
            intAlbumTitelID = 0
            Exit Sub
        End If

        ' A change in case only, such as "abc" to "Abc", renames the existing title row in place
        ' and tells the calling form, instead of looking up or creating another title.
        If txtTitle.Tag.ToString.ToUpper = txtTitle.Text.ToUpper Then
            funcUpdateTitle(txtTitle.Text, intAlbumTitelID)
            subLocalUpdateCallingFormTitle(CStr(txtTitle.Tag), txtTitle.Text, "AllAlbumsAndTracks")
            txtTitle.Tag = "do_refresh"
            Exit Sub
        End If

        Dim _strTitle As String = DoDeleteHaakje(txtTitle.Text)
        _strTitle = DoTekstConversie(_strTitle, intGlobalTxtConvert_Album_Title)
        txtTitle.Text = _strTitle
        Dim autTitle As classTextboxSuggestionListTitle = GetTitleID(_strTitle, pub_DB_Server_Type)
        ' An unknown title goes to Frm_703 with the old ID and text and the new text. On OK, the
        ' ID chosen there is used and the calling form is told in the mode the dialog picked.
        If autTitle.TITEL_ID = 0 Then
            Dim x As New Frm_703
            x.interface_Attribute = enumModifyAttribute.TITLE
            x.interface_EntityType = enumEntityType.ALBUM
            x.interface_AttributeOldID = intAlbumTitelID
            x.interface_AttributeOldValue = CStr(txtTitle.Tag)
            x.interface_AttributeNewID = 0
            x.interface_AttributeNewValue = _strTitle
            DoCenterPopupForm(x, Me)
            x.ShowDialog()
            If x.DialogResult = DialogResult.OK Then
                intAlbumTitelID = x.interface_AttributeNewID
                txtTitle.Tag = "do_refresh"
                subLocalUpdateCallingFormTitle(x.interface_AttributeOldValue, x.interface_AttributeNewValue, x.interface_ModifyMode.ToString)
            Else
                txtTitle.Text = CStr(txtTitle.Tag)
                e.Cancel = True
            End If
        Else
            intAlbumTitelID = autTitle.TITEL_ID
            txtTitle.Text = autTitle.TITEL
        End If

    End Sub

    ''' <summary>
    ''' Only a calling form named Frm_108 is told; with any other caller, including the fallback to
    ''' Me, nothing happens.
    ''' </summary>
    Private Sub subLocalUpdateCallingFormTitle(ByVal _TitleOld As String, ByVal _TitleNew As String, ByVal _Mode As String)
        If frmCallingForm.Name = "Frm_108" Then
            CType(frmCallingForm, Frm_108).subLocalRealTimeUpdateAttributeChangedTitleAlbum(_TitleOld, _TitleNew, _Mode, intAlbumID)
        End If
    End Sub

    Private Sub txtGenre_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtGenre.Validating

        ' Same steps as for the title, but the calling form is not told about genre changes.
        If txtGenre.Tag = txtGenre.Text Then Exit Sub
        If txtGenre.Text.Length = 0 Then
            intAlbumGenreID = 0
            Exit Sub
        End If

        If txtGenre.Tag.ToString.ToUpper = txtGenre.Text.ToUpper Then
            funcUpdateGenre(txtGenre.Text, intAlbumGenreID)
            txtGenre.Tag = "do_refresh"
            Exit Sub
        End If

        Dim _strGenre As String = DoDeleteHaakje(txtGenre.Text)
        _strGenre = DoTekstConversie(_strGenre, intGlobalTxtConvert_Album_Genre)
        txtGenre.Text = _strGenre
        Dim autGenre As classTextboxSuggestionListGenre = GetGenreID(_strGenre, 0, pub_DB_Server_Type)
        If autGenre.GENRE_ID = 0 Then
            Dim x As New Frm_703
            x.interface_Attribute = enumModifyAttribute.GENRE
            x.interface_EntityType = enumEntityType.ALBUM
            x.interface_AttributeOldID = intAlbumGenreID
            x.interface_AttributeOldValue = CStr(txtGenre.Tag)
            x.interface_AttributeNewID = 0
            x.interface_AttributeNewValue = _strGenre
            DoCenterPopupForm(x, Me)
            x.ShowDialog()
            If x.DialogResult = DialogResult.OK Then
                intAlbumGenreID = x.interface_AttributeNewID
                txtGenre.Tag = "do_refresh"
            Else
                txtGenre.Text = CStr(txtGenre.Tag)
                e.Cancel = True
            End If
        Else
            intAlbumGenreID = autGenre.GENRE_ID
            txtGenre.Text = autGenre.GENRE
        End If

    End Sub

    Private Sub txtGenre_Validated(sender As Object, e As EventArgs) Handles txtGenre.Validated
        ' Runs after every accepted genre so the Details tab caption is recalculated.
        OpmaakTabControl(tpgDetails.Name)
    End Sub

    Private Sub txtLabel_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtLabel.Validating

        ' The label has no unchanged check and no text conversion. An empty label is saved as
        ' NULL, and an unknown label is added directly after Yes, without a dialog.
        If txtLabel.Text.Length = 0 Then
            intAlbumLabelID = 0
            Exit Sub
        End If

        Dim _strLabel As String = DoDeleteHaakje(txtLabel.Text)
        txtLabel.Text = _strLabel
        Dim autLabel As classTextboxSuggestionListlabel = funcGetlabelID(_strLabel, pub_DB_Server_Type)
        If autLabel.LABEL_ID = 0 Then
            If CustomMessagebox(Me.Text, Me, "Het label " & vbNewLine & _strLabel & vbNewLine & "bestaat niet, wil je dit label toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
                Dim _Label As classLabel = funcAddAttribute_Label(New classLabel With {.Label = _strLabel})
                intAlbumLabelID = _Label.LabelID
                txtLabel.Tag = "do_refresh"
            Else
                txtLabel.Text = CStr(txtLabel.Tag)
                e.Cancel = True
            End If
        Else
            intAlbumLabelID = autLabel.LABEL_ID
            txtLabel.Text = autLabel.LABEL
        End If

    End Sub

#End Region

#Region "Contextmenu's"

    ''' <summary>
    ''' Add is always possible; the artist actions need exactly one selected credit, delete at least one.
    ''' </summary>
    Private Sub cmsAlbumCredits_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsAlbumCredits.Opening
        Dim intSelected As Integer = lstvwAlbumCredits.SelectedItems.Count
        tsmiAlbumCreditToevoegen.Enabled = True
        tsmiCreditArtiestInfo.Enabled = (intSelected = 1)
        tsmiCreditAlbumsVanDezeArtiest.Enabled = (intSelected = 1)
        tsmiCreditTracksVanDezeArtiest.Enabled = (intSelected = 1)
        tsmiCreditVerwijder.Enabled = (intSelected >= 1)
    End Sub

    ''' <summary>
    ''' Track and artist info need a track node.
    ''' </summary>
    Private Sub cmsAlbumInhoud_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsAlbumInhoud.Opening
        ' The TypeOf test guards the cast. With no selection or the album node selected (TrackID
        ' 0), both items are disabled.
        Dim blTrack As Boolean = TypeOf trvwAlbumInhoud.SelectedNode Is cstmTreenode_243 AndAlso DirectCast(trvwAlbumInhoud.SelectedNode, cstmTreenode_243).TrackID <> 0
        tsmiTrackInfo.Enabled = blTrack
        tsmiArtiestInfo1.Enabled = blTrack
    End Sub

#End Region

#Region "Film"

    Private Sub btnFilmEdit_Click(sender As Object, e As EventArgs) Handles btnFilmEdit.Click

        ' The Details caption is recalculated only when the film dialog reports a change.
        If funcFilmEditDialog(Me, cbFilmType, cbFilmTitel, txtFilmJaar, intFilmID) Then
            OpmaakTabControl(tpgDetails.Name)
        End If

    End Sub

#End Region

#Region "Tekstverwerker"

    Public Sub subLocalDoPasteText()
        ' The clipboard is first pasted into a scratch box to test for images. Text containing an
        ' image is refused with error 30140; otherwise it is pasted into the real box. The Using
        ' block disposes the scratch box.
        Using objTemp As New RichTextBox
        If Clipboard.ContainsText Then
            objTemp.Paste()
            If funcRTFCheckImage(objTemp) Then
                ErrorHandling(30140, Me.Text, Me)
            Else
                rtxtAlbumInformatie.Paste()
            End If
        End If
        End Using
    End Sub

    Private Sub rtxtAlbumInformatie_TextChanged(sender As Object, e As EventArgs) Handles rtxtAlbumInformatie.TextChanged
        ' Each edit recalculates the Albuminfo caption, so emptying the text removes its mark.
        OpmaakTabControl(tpgAlbumInfo.Name)
    End Sub

#End Region

#Region "Tabbladen"

    ''' <summary>
    ''' A caption with a leading space and two trailing spaces marks a tab that holds data.
    ''' "ALL" or a tab page Name selects which caption is rewritten.
    ''' </summary>
    Public Sub OpmaakTabControl(ByVal strInputSelector As Object)

        ' Artist, title, genre and label do not count; only the rating, film, date and price
        ' fields mark Details as filled.
        Dim blDetails As Boolean = srAlbum.Value <> 0 Or cbFilmType.Text.Length > 0 Or cbFilmTitel.Text.Length > 0 Or txtOpnameDatum.Text.Length > 0 Or
                                   txtAanschafDatum.Text.Length > 0 Or txtOntvangstDatum.Text.Length > 0 Or txtAanschafPrijs.Text.Length > 0
        Dim blCredits As Boolean = lstvwAlbumCredits.Items.Count > 0
        Dim blAlbumInfo As Boolean = rtxtAlbumInformatie.TextLength > 0
        ' The placeholder and images marked Deleted do not count as images.
        Dim blImages As Boolean = Not IsNothing(caicX) AndAlso Not IsNothing(caicX.lstAlbumImages) AndAlso caicX.lstAlbumImages.Exists(Function(x) Not x.IsResourceImage And x.DatabaseAction <> enumDatabaseAction.Deleted)
        Dim blDiscogs As Boolean = dsCurrentDiscogsState <> enumDiscogsState.Unknown Or txtDiscogsReleaseCode.Text.Length > 0

        Dim lstPages As New List(Of KeyValuePair(Of TabPage, Boolean)) From {
            New KeyValuePair(Of TabPage, Boolean)(tpgDetails, blDetails),
            New KeyValuePair(Of TabPage, Boolean)(tpgCredits, blCredits),
            New KeyValuePair(Of TabPage, Boolean)(tpgAlbumInfo, blAlbumInfo),
            New KeyValuePair(Of TabPage, Boolean)(tpgImages, blImages),
            New KeyValuePair(Of TabPage, Boolean)(tpgDiscogs, blDiscogs)}
        Dim dicCaptions As New Dictionary(Of TabPage, String) From {{tpgDetails, "Details"}, {tpgCredits, "Credits"}, {tpgAlbumInfo, "Albuminfo"}, {tpgImages, "Afbeeldingen"}, {tpgDiscogs, "Discogs"}}

        For Each kvp As KeyValuePair(Of TabPage, Boolean) In lstPages
            ' With a selector equal to tpgCredits.Name and two credits, that tab reads " Credits
            ' "; with no credits it reads "Credits". Other tabs keep their caption.
            If CStr(strInputSelector) = "ALL" Or CStr(strInputSelector) = kvp.Key.Name Then
                kvp.Key.Text = If(kvp.Value, " " & dicCaptions(kvp.Key) & "  ", dicCaptions(kvp.Key))
            End If
        Next

    End Sub

    Private Sub Frm_243_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The tab order is saved under the same HDA flag that GetArtiestTabPagesOrder used on
        ' load.
        subSaveFormPositionAndSize(Name, CShort(Top), CShort(Left), CShort(Width), CShort(Height), strHostnameCurrentSystem, strWindowsUser, WindowState.ToString)
        DoSaveArtiestTabPagesOrder(Name, blAlbumIsHDA, TabControl1)
    End Sub

#End Region

#Region "Afbeeldingen"

    ''' <summary>
    ''' Numbered picture boxes ("1".."n") with a label under each fill the images tab, as many as
    ''' its width holds.
    ''' </summary>
    Public Sub subLocalCreateImageGalleryContainers()

        Const constSize As Integer = 150
        Const constMarge As Integer = 10
        ' With a tab 500 pixels wide: (500 - 20) \ 160 = 3 boxes, at x = 10, 170 and 330. A tab
        ' narrower than 180 pixels gives 0, which is raised to 1.
        shntGalleryCount = CShort(Math.Max(1, (tpgImages.ClientSize.Width - 2 * constMarge) \ (constSize + constMarge)))

        For intX As Int16 = 1 To shntGalleryCount
            Dim pb As New PictureBox
            pb.Name = CStr(intX)
            pb.Size = New Size(constSize, constSize)
            pb.Location = New Point(constMarge + (intX - 1) * (constSize + constMarge), constMarge)
            pb.BorderStyle = BorderStyle.FixedSingle
            pb.SizeMode = PictureBoxSizeMode.Zoom
            pb.ContextMenuStrip = cmsImageCollection
            AddHandler pb.MouseEnter, AddressOf pb_MouseEnter
            AddHandler pb.MouseDoubleClick, AddressOf pb_MouseDoubleClick
            tpgImages.Controls.Add(pb)

            Dim lbl As New cstmAlbumImageLabel
            lbl.ID = intX
            lbl.Name = "txt" & intX
            lbl.Size = New Size(constSize, 20)
            lbl.Location = New Point(pb.Left, pb.Bottom + 3)
            ' Each label sits 3 pixels below its box and takes at most 17 characters.
            lbl.MaxLength = 17
            AddHandler lbl.Validated, AddressOf txt_Validated
            tpgImages.Controls.Add(lbl)
        Next

    End Sub

    Public Sub subLocalDisposeImageGalleryContainers()
        ' The loop runs backwards because removing a control shifts the later indexes. The exact
        ' type test on PictureBox leaves subclasses and all other controls in place.
        For intIndex As Integer = tpgImages.Controls.Count - 1 To 0 Step -1
            Dim ctl As Control = tpgImages.Controls(intIndex)
            If TypeOf ctl Is cstmAlbumImageLabel Or ctl.GetType Is GetType(PictureBox) Then
                tpgImages.Controls.Remove(ctl)
                ctl.Dispose()
            End If
        Next
    End Sub

    Private Sub subLocalShowMainImage()
        ' Cleared first, so an album without a main image, or whose main image is marked Deleted,
        ' shows nothing.
        pbMainAlbumImage.Image = Nothing
        If IsNothing(caicX.lstAlbumImages) Then Exit Sub
        Dim _Main As class_AlbumImage = caicX.lstAlbumImages.Find(Function(x) x.IsMainImage And x.DatabaseAction <> enumDatabaseAction.Deleted)
        If Not IsNothing(_Main) Then subPopulatePicturebox(pbMainAlbumImage, _Main, strCurrentHDALocation)
    End Sub

    ''' <summary>
    ''' Picks an image file, copies it into the album cover folder and adds it before the placeholder;
    ''' it is stored when the album is saved.
    ''' </summary>
    Public Sub subLocalImageCollectionAdd()
        ' Adding requires the album cover folder to be set and to exist; otherwise error 30165 is
        ' shown.
        If NZ_str(strGlobalFolderAlbumCover, "").Length = 0 OrElse CheckFolderExistence(strGlobalFolderAlbumCover) = False Then
            ErrorHandling(30165, Me.Text, Me, "")
            Exit Sub
        End If

        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Afbeeldingen (*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        Dim ami As New class_AlbumImage
        ami.ImageID = 0
        ' The file is copied into the cover folder right away, but the database row is only
        ' written when the album is saved.
        ami.ImageName = funcCopyImageToAlbumCoverFolder(OpenFileDialog1.FileName)
        ' The new image becomes the main image only when no non-deleted main image exists, so the
        ' first image added to an empty album becomes the main one.
        ami.IsMainImage = Not caicX.lstAlbumImages.Exists(Function(x) x.IsMainImage And x.DatabaseAction <> enumDatabaseAction.Deleted)
        ami.IsResourceImage = False
        ami.Label = ""
        ami.DatabaseAction = enumDatabaseAction.Created
        ' The new image goes before the placeholder so the placeholder stays last: [A, B,
        ' placeholder] becomes [A, B, new, placeholder]. Without a placeholder, it is appended.
        Dim intPlaceholder As Integer = caicX.lstAlbumImages.FindIndex(Function(x) x.IsResourceImage)
        If intPlaceholder < 0 Then intPlaceholder = caicX.lstAlbumImages.Count
        caicX.lstAlbumImages.Insert(intPlaceholder, ami)

        subLocalRebuildGallery()
    End Sub

    ''' <summary>
    ''' The boxes are thrown away and created again, so they match both the current tab width and
    ''' the changed list.
    ''' </summary>
    Private Sub subLocalRebuildGallery()
        subLocalDisposeImageGalleryContainers()
        subLocalCreateImageGalleryContainers()
        subLocalGetAlbumImageCollection()
        subLocalShowMainImage()
        OpmaakTabControl(tpgImages.Name)
    End Sub

    Private Sub tsmiImageCollectionAdd_Click(sender As Object, e As EventArgs) Handles tsmiImageCollectionAdd.Click
        subLocalImageCollectionAdd()
    End Sub

    Private Sub tsmiImageCollectionDelete_Click(sender As Object, e As EventArgs) Handles tsmiImageCollectionDelete.Click
        ' Expects cmsImageCollection.Tag to hold the PictureBox the menu opened on, and that box's
        ' Tag to hold its image.
        Dim ami As class_AlbumImage = DirectCast(DirectCast(cmsImageCollection.Tag, PictureBox).Tag, class_AlbumImage)
        ' An image created in this window has no database row yet, so it is simply removed from
        ' the list. Stored images are marked Deleted for the next save. No other image is made
        ' main.
        If ami.DatabaseAction = enumDatabaseAction.Created Then
            caicX.lstAlbumImages.Remove(ami)
        Else
            ami.DatabaseAction = enumDatabaseAction.Deleted
        End If
        ami.IsMainImage = False
        subLocalRebuildGallery()
    End Sub

    Private Sub tsmiImageCollectionShow_Click(sender As Object, e As EventArgs) Handles tsmiImageCollectionShow.Click
        Dim pb As PictureBox = DirectCast(cmsImageCollection.Tag, PictureBox)
        ' A box without a picture, such as an empty one, opens no viewer.
        If IsNothing(pb.Image) Then Exit Sub
        Dim frmViewer As New Form
        frmViewer.Text = Me.Text
        frmViewer.StartPosition = FormStartPosition.CenterParent
        ' The viewer is at most 1000 by 800 pixels, and Zoom keeps the aspect ratio. It shows the
        ' same Image object as the gallery box.
        frmViewer.ClientSize = New Size(Math.Min(pb.Image.Width, 1000), Math.Min(pb.Image.Height, 800))
        Dim pbFull As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .Image = pb.Image}
        frmViewer.Controls.Add(pbFull)
        frmViewer.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Moves the gallery one image back or forward when more images exist than boxes.
    ''' </summary>
    Public Sub subLocalAlbumImageBack()
        subLocalAlbumImageShift(-1)
    End Sub

    Public Sub subLocalAlbumImageForward()
        subLocalAlbumImageShift(1)
    End Sub

    Private Sub subLocalAlbumImageShift(ByVal intStep As Integer)
        ' Paging counts only images not marked Deleted, including the placeholder.
        Dim lstShown As List(Of class_AlbumImage) = caicX.lstAlbumImages.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted)
        Dim pbFirst As PictureBox = funcGetImageCollectionPicturebox(1, tpgImages)
        If IsNothing(pbFirst.Tag) Then Exit Sub
        ' With 5 shown images, 3 boxes and the first box at index 1, Forward gives 2 and shows
        ' indexes 2 to 4. Forward again gives 3, and 3 + 3 > 5, so nothing moves; Back from index
        ' 0 gives -1 and also stops.
        Dim intFirst As Integer = lstShown.IndexOf(DirectCast(pbFirst.Tag, class_AlbumImage)) + intStep
        If intFirst < 0 Or intFirst + shntGalleryCount > lstShown.Count Then Exit Sub
        For intX As Int16 = 1 To shntGalleryCount
            Dim ami As class_AlbumImage = lstShown(intFirst + intX - 1)
            Dim pb As PictureBox = funcGetImageCollectionPicturebox(intX, tpgImages)
            Dim lbl As cstmAlbumImageLabel = funcGetImageCollectionLabel(intX, tpgImages)
            subPopulatePicturebox(pb, ami, strCurrentHDALocation)
            pb.Tag = ami
            lbl.Tag = ami
            subSetImageCollectionTextbox(lbl, ami.IsMainImage)
            ' Unlabelled images are numbered by their 1-based position in the shown list: with
            ' intFirst 2, box 1 reads "Afbeelding 3".
            lbl.Text = If(ami.IsResourceImage, "* Nieuwe afbeelding *", If(ami.Label.Length = 0, "Afbeelding " & (intFirst + intX), ami.Label))
            lbl.TextOld = lbl.Text
            lbl.ReadOnly = ami.IsResourceImage
        Next
        ' The buttons follow the same bounds as the check above.
        btnAlbumImagePrevious.Enabled = intFirst > 0
        btnAlbumImageNext.Enabled = intFirst + shntGalleryCount < lstShown.Count
    End Sub

#End Region

#Region "Realtime updates vanuit het trackvenster"

    ''' <summary>
    ''' Calls _Update(node) for the track node of _TrackID, or for every track node when it is 0.
    ''' </summary>
    Private Sub subLocalForEachTrackNode(ByVal _TrackID As Integer, ByVal _Update As Action(Of cstmTreenode_243))
        ' Before the first load the tree has no album node, so there is nothing to update.
        If trvwAlbumInhoud.Nodes.Count = 0 Then Exit Sub
        ' The typed loop casts each child; subLocalGetAlbumContents creates every child as
        ' cstmTreenode_243.
        For Each _Node As cstmTreenode_243 In trvwAlbumInhoud.Nodes(0).Nodes
            If _TrackID = 0 OrElse _Node.TrackID = _TrackID Then _Update(_Node)
        Next
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld As String, _TitleNew As String, _Mode As String, _EditingTrackID As Integer)
        ' "JustThisAlbumOrTrack" limits the change to the edited track; any other mode changes
        ' every track node. "03. A - Old" becomes "03. A - New".
        subLocalForEachTrackNode(If(_Mode = "JustThisAlbumOrTrack", _EditingTrackID, 0), Sub(n) n.Text = Replace(n.Text, " - " & _TitleOld, " - " & _TitleNew))
        ' The album title box changes too, but only when it showed the old title. Setting Tag to
        ' the same text keeps txtTitle_Validating from seeing a change.
        If _Mode <> "JustThisAlbumOrTrack" And txtTitle.Text = _TitleOld Then
            txtTitle.Text = _TitleNew
            txtTitle.Tag = _TitleNew
        End If
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedVersion(_VersionOld As String, _VersionNew As String, _Mode As String, _EditingTrackID As Integer)
        ' The content tree does not show versions; the tree is read again to stay in step.
        subLocalGetAlbumContents()
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedQuality(_QualityOld As String, _QualityNew As String, _Mode As String)
        ' Quality and language changes simply rebuild the tree and file list from the database.
        subLocalGetAlbumContents()
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld As String, _LanguageNew As String, _Mode As String)
        subLocalGetAlbumContents()
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedGenre(_GenreOld As String, _GenreNew As String, _Mode As String)
        ' Like the title, the genre box follows only in a mode other than "JustThisAlbumOrTrack",
        ' and Tag is set so Validating sees no change.
        If _Mode <> "JustThisAlbumOrTrack" And txtGenre.Text = _GenreOld Then
            txtGenre.Text = _GenreNew
            txtGenre.Tag = _GenreNew
        End If
    End Sub

#End Region

End Class
