' Edits one music track's details in a form whose layout is computed in code rather than left to
' the designer. Callers pass in the track IDs and the calling form through the three interface
' properties. OpmaakCollectie rearranges the collection group box for the medium type and album,
' and sets gbCollectie.Height. DoFormResize then sizes pnlCollectieGegevens from that height, so
' it must run after OpmaakCollectie for the panel to fit. subAudioFileGetTagsLocal fills the tag
' boxes from the linked audio file, and closing stores the window geometry and tab-page order.
Option Explicit On
Option Strict On

Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_203
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbMuziekUitgever As System.Windows.Forms.ComboBox
    Friend WithEvents lblMuziekUitgever As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cbFilmType As System.Windows.Forms.ComboBox
    Friend WithEvents btnFilmAdd As System.Windows.Forms.Button
    Friend WithEvents btnRenameAudioFile As System.Windows.Forms.Button
    Friend WithEvents cbMood As System.Windows.Forms.ComboBox
    Friend WithEvents lblMood As System.Windows.Forms.Label
    Friend WithEvents txtComposer As System.Windows.Forms.TextBox
    Friend WithEvents txtArtist As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtUitvoering As System.Windows.Forms.TextBox
    Friend WithEvents txtGenre As System.Windows.Forms.TextBox
    Friend WithEvents txtCoverArtist As System.Windows.Forms.TextBox
    Friend WithEvents txtCoverTitle As System.Windows.Forms.TextBox
    Friend WithEvents lstvwTrackCredits As System.Windows.Forms.ListView
    Friend WithEvents ClmArtist As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmRoles As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnTrackCreditEdit As System.Windows.Forms.Button
    Friend WithEvents tsmiTrackCreditEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTrackDelete As System.Windows.Forms.Button
    Friend WithEvents btnFilmEdit As System.Windows.Forms.Button

#Region "Public interface properties"
    ''' <summary>
    ''' Exposes the editing track ID field so another form can set it before showing this one.
    ''' </summary>
    Public Property interface_intEditingTrackID As Integer
        Get
            Return intEditingTrackID
        End Get
        Set(value As Integer)
            intEditingTrackID = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the track ID field in the same way.
    ''' </summary>
    Public Property interface_intTrackID As Integer
        Get
            Return intTrackID
        End Get
        Set(value As Integer)
            intTrackID = value
        End Set
    End Property


    ''' <summary>
    ''' Holds the form that opened this one; the getter and setter only read and write
    ''' frmCallingForm.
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

    ''' <summary>
    ''' Fills the tag text boxes from the audio file named in lblAudioFileName, unless the loaded
    ''' file's type is WAVE.
    ''' </summary>
    Public Sub subAudioFileGetTagsLocal()
        Dim bnltc As New BassNetTagCollection

        ' For WAVE files every tag box is disabled and the method returns before any tag is read,
        ' so the boxes keep whatever text they already held.
        If bnapX.strType = "WAVE" Then
            With txtTagAlbumArtiest
                .Enabled = False
            End With
            With txtTagAlbumTitel
                .Enabled = False
            End With

            With txtTagArtiest
                .Enabled = False
            End With
            With txtTagComment
                .Enabled = False
            End With
            With txtTagComponist
                .Enabled = False
            End With
            With txtTagGenre
                .Enabled = False
            End With
            With txtTagJaar
                .Enabled = False
            End With
            With txtTagOndertitel
                .Enabled = False
            End With

            With txtTagTitel
                .Enabled = False
            End With
            With txtTagTrackNummer
                .Enabled = False
            End With
            Exit Sub
        End If

        ' The tag collection comes from the file path shown in the label and bnlafrX.intID; each
        ' of its string fields then goes straight into the matching text box.
        bnltc = funcBassNetGetTags(lblAudioFileName.Text, bnlafrX.intID)

        With txtTagArtiest
            .Text = bnltc.strTagArtist
        End With
        With txtTagTitel
            .Text = bnltc.strTagTitle
        End With
        With txtTagComponist
            .Text = bnltc.strTagComposer
        End With
        With txtTagGenre
            .Text = bnltc.strTagGenre
        End With
        With txtTagJaar
            .Text = bnltc.strTagYear
        End With
        With txtTagAlbumArtiest
            .Text = bnltc.strTagAlbumArtist
        End With
        With txtTagAlbumTitel
            .Text = bnltc.strTagAlbumTitle
        End With
        With txtTagTrackNummer
            .Text = bnltc.strTagTrackNumber
        End With
        With txtTagComment
            .Text = bnltc.strTagComment
        End With
    End Sub

    ''' <summary>
    ''' Positions and sizes every control from the current client area, using a 5-pixel margin
    ''' throughout.
    ''' </summary>
    Public Sub DoFormResize()
        Dim constMarge As Short = 5

        ' The track panel ends 3 pixels below the language combo box, and the tab control starts 4
        ' pixels under that panel.
        pnlTrackGegevens.Height = cbTaal.Top + cbTaal.Height + 3
        TabControl1.Top = pnlTrackGegevens.Top + pnlTrackGegevens.Height + 4

        ' This height depends on gbCollectie.Height, which OpmaakCollectie sets, so the collection
        ' panel only fits the group box once that layout has run.
        pnlCollectieGegevens.Height = gbCollectie.Height + 6

        ' btnOK sits in the bottom-right corner; with a client width of 1000 and a button width of
        ' 75, Left = 995 - 75 = 920.
        btnOK.Top = (ClientSize.Height - constMarge) - btnOK.Height
        btnOK.Left = (ClientSize.Width - constMarge) - btnOK.Width

        btnOKModifyMultipleTracks.Top = btnOK.Top
        btnOKModifyMultipleTracks.Left = btnOK.Left - constMarge - btnOKModifyMultipleTracks.Width
        ' The delete button sits left of the multi-track OK button when that button is visible,
        ' otherwise directly left of btnOK.
        If btnOKModifyMultipleTracks.Visible Then
            btnTrackDelete.Top = btnOK.Top
            btnTrackDelete.Left = btnOKModifyMultipleTracks.Left - constMarge - btnTrackDelete.Width
        Else
            btnTrackDelete.Top = btnOK.Top
            btnTrackDelete.Left = btnOK.Left - constMarge - btnTrackDelete.Width
        End If

        'Volgende verschuift naar links tov. die met btnOK verbonden zijn met Anchor
        btnPlayTrack.Top = btnOK.Top
        btnPlayTrack.Left = constMarge

        ' The tab control stretches down to 5 pixels above the bottom button row and across to the
        ' right margin.
        TabControl1.Height = btnOK.Top - constMarge - TabControl1.Top
        TabControl1.Width = (ClientSize.Width - constMarge) - TabControl1.Left

        ' The collection panel takes 46% of the width left after three margins: at width 1000,
        ' CInt(985 * 0.46) = 453, so Left = 995 - 453 = 542.
        pnlCollectieGegevens.Width = CInt(((ClientSize.Width) - (3 * constMarge)) * 0.46)
        pnlCollectieGegevens.Left = (ClientSize.Width - constMarge) - pnlCollectieGegevens.Width

        gbCollectie.Top = 0
        gbCollectie.Left = 0
        gbCollectie.Width = pnlCollectieGegevens.ClientSize.Width

        ' The track panel fills the space between its own left edge and 5 pixels before the
        ' collection panel.
        pnlTrackGegevens.Width = pnlCollectieGegevens.Left - constMarge - pnlTrackGegevens.Left

        txtArtist.Width = pnlTrackGegevens.ClientSize.Width - txtArtist.Left
        txtTitle.Width = pnlTrackGegevens.ClientSize.Width - txtTitle.Left
        txtUitvoering.Width = pnlTrackGegevens.ClientSize.Width - txtUitvoering.Left
        txtComposer.Width = pnlTrackGegevens.ClientSize.Width - txtComposer.Left

        ' The default-genre button is right-aligned with the composer box, and the genre box
        ' shrinks to end 5 pixels before that button.
        btnDefaultGenre.Left = txtComposer.Left + txtComposer.Width - btnDefaultGenre.Width

        txtGenre.Width = btnDefaultGenre.Left - constMarge - txtGenre.Left
        txtAlbum.Width = pnlTrackGegevens.ClientSize.Width - txtAlbum.Left
        txtTrefwoord.Width = pnlTrackGegevens.ClientSize.Width - txtTrefwoord.Left
        cbTaal.Width = pnlTrackGegevens.ClientSize.Width - cbTaal.Left

        cbKwaliteit.Width = (pnlCollectieGegevens.ClientSize.Width - constMarge) - cbKwaliteit.Left

        ' The credit buttons form a bottom-right row running right to left: delete, add, edit. The
        ' list view fills the space above them.
        btnTrackCreditDelete.Top = (pnlCredits.ClientSize.Height - constMarge) - btnTrackCreditDelete.Height
        btnTrackCreditDelete.Left = (pnlCredits.ClientSize.Width - constMarge) - btnTrackCreditDelete.Width

        btnTrackCreditAdd.Top = (pnlCredits.ClientSize.Height - constMarge) - btnTrackCreditAdd.Height
        btnTrackCreditAdd.Left = btnTrackCreditDelete.Left - constMarge - btnTrackCreditAdd.Width

        btnTrackCreditEdit.Top = (pnlCredits.ClientSize.Height - constMarge) - btnTrackCreditEdit.Height
        btnTrackCreditEdit.Left = btnTrackCreditAdd.Left - constMarge - btnTrackCreditEdit.Width

        lstvwTrackCredits.Height = (btnTrackCreditDelete.Top - constMarge) - lstvwTrackCredits.Top
        lstvwTrackCredits.Width = (pnlCredits.ClientSize.Width - constMarge) - lstvwTrackCredits.Left

        ' The tag buttons use the same right-to-left row: save, copy track data to tags, delete
        ' tags.
        btnOpslaanTags.Top = (pnlTags.ClientSize.Height - constMarge) - btnOpslaanTags.Height
        btnOpslaanTags.Left = (pnlTags.ClientSize.Width - constMarge) - btnOpslaanTags.Width

        btnKopierenTrackGegevensNaarTags.Top = (pnlTags.ClientSize.Height - constMarge) - btnKopierenTrackGegevensNaarTags.Height
        btnKopierenTrackGegevensNaarTags.Left = btnOpslaanTags.Left - constMarge - btnKopierenTrackGegevensNaarTags.Width

        btnVerwijderenTags.Top = (pnlTags.ClientSize.Height - constMarge) - btnVerwijderenTags.Height
        btnVerwijderenTags.Left = btnKopierenTrackGegevensNaarTags.Left - constMarge - btnVerwijderenTags.Width

        txtTagComment.Width = (pnlTags.ClientSize.Width - constMarge) - txtTagComment.Left

        ' The file-page buttons run right to left: open, ontkoppelen, rename, all on the bottom
        ' row of pnlBestandsGegevens.
        btnOpenFile.Top = (pnlBestandsGegevens.ClientSize.Height - constMarge) - btnOpenFile.Height
        btnOpenFile.Left = (pnlBestandsGegevens.ClientSize.Width - constMarge) - btnOpenFile.Width

        btnOntkoppelen.Top = (pnlBestandsGegevens.ClientSize.Height - constMarge) - btnOntkoppelen.Height
        btnOntkoppelen.Left = btnOpenFile.Left - constMarge - btnOntkoppelen.Width

        btnRenameAudioFile.Top = btnOntkoppelen.Top
        btnRenameAudioFile.Left = btnOntkoppelen.Left - constMarge - btnRenameAudioFile.Width

        lblAudioFileName.Width = (pnlBestandsGegevens.ClientSize.Width - constMarge) - lblAudioFileName.Left

        ' The remove-fragment button is bottom-right with the add button to its left, and the play
        ' button is pinned to the left margin on the same row.
        btnAudioFragmentVerwijderen.Top = (pnlAudioFragment.ClientSize.Height - constMarge) - btnAudioFragmentVerwijderen.Height
        btnAudioFragmentVerwijderen.Left = (pnlAudioFragment.ClientSize.Width - constMarge) - btnAudioFragmentVerwijderen.Width

        btnAudioFragmentToevoegen.Left = btnAudioFragmentVerwijderen.Left - constMarge - btnAudioFragmentToevoegen.Width
        btnAudioFragmentToevoegen.Top = btnAudioFragmentVerwijderen.Top

        btnAudioFragmentAfspelen.Left = constMarge
        btnAudioFragmentAfspelen.Top = btnAudioFragmentVerwijderen.Top

        lstvAudioFragmenten.Left = constMarge
        lstvAudioFragmenten.Height = btnAudioFragmentVerwijderen.Top - constMarge - lstvAudioFragmenten.Top
        lstvAudioFragmenten.Width = (pnlAudioFragment.ClientSize.Width - constMarge) - lstvAudioFragmenten.Left

        ' The information text box starts just below ToolStrip1 and fills the rest of the
        ' track-info page.
        rtxtTrackInformatie.Top = ToolStrip1.Height + constMarge
        rtxtTrackInformatie.Left = constMarge
        rtxtTrackInformatie.Width = (tpgTrackinfo.ClientSize.Width - constMarge) - rtxtTrackInformatie.Left
        rtxtTrackInformatie.Height = (tpgTrackinfo.ClientSize.Height - constMarge) - rtxtTrackInformatie.Top
    End Sub

    ''' <summary>
    ''' Rearranges the collection group box based on whether the medium is a hard disk, how many
    ''' discs or sides it has, and whether an album ID is set. It moves controls into each other's
    ''' former slots, so running it twice shifts them again.
    ''' </summary>
    Public Sub OpmaakCollectie()
        ' The medium type is compared to the name of the Harddisk enum member, not to its numeric
        ' value.
        If strMediumType_Type = enumMediumType.Harddisk.ToString Then
            lblMediumType.Visible = True
            LabelMediumType.Visible = True
            lblMediumNummer.Visible = False
            LabelMediumNummer.Visible = False

            ' With exactly one disc or side, there is no disc/side number to show.
            If intMediumType_CountOfDiscsOrSides = 1 Then
                lblDiscKant.Visible = False
                txtDiscKant.Visible = False
            Else
                lblDiscKant.Visible = True
                txtDiscKant.Visible = True
            End If

            ' This branch handles a hard-disk track on a single-disc album (album ID not 0).
            If strMediumType_Type = enumMediumType.Harddisk.ToString _
                    And intMediumType_CountOfDiscsOrSides = 1 _
                    And intAlbumID <> 0 Then
                lblTrackNummer.Visible = True
                txtTrack.Visible = True

                ' Each location is read before it is overwritten. Quality takes the track-number
                ' slot, time takes the disc/side slot, and the track number moves up into the
                ' medium-number slot.
                lblKwaliteit.Location = lblTrackNummer.Location
                cbKwaliteit.Location = txtTrack.Location

                lblTijd.Location = lblDiscKant.Location
                txtTijd.Location = txtDiscKant.Location

                lblTrackNummer.Location = lblMediumNummer.Location
                txtTrack.Location = txtRef01.Location
            ElseIf strMediumType_Type = enumMediumType.Harddisk.ToString _
                    And intMediumType_CountOfDiscsOrSides > 1 _
                    And intAlbumID <> 0 Then
                ' This branch handles a hard-disk track on a multi-disc album. Each field shifts
                ' one slot toward the medium-number position, with disc/side ending up first.
                lblTrackNummer.Visible = True
                txtTrack.Visible = True


                lblKwaliteit.Location = lblTijd.Location
                cbKwaliteit.Location = txtTijd.Location

                lblTijd.Location = lblTrackNummer.Location
                txtTijd.Location = txtTrack.Location

                lblTrackNummer.Location = lblDiscKant.Location
                txtTrack.Location = txtDiscKant.Location

                lblDiscKant.Location = lblMediumNummer.Location
                txtDiscKant.Location = txtRef01.Location
            Else
                ' This branch is reached when the album ID is 0 or the disc count is below 1.
                ' Track number and album are hidden, time and quality move up two slots, and
                ' language takes the year row while year moves up to the album row.
                lblTrackNummer.Visible = False
                txtTrack.Visible = False

                lblTijd.Location = lblMediumNummer.Location
                lblKwaliteit.Location = lblDiscKant.Location
                txtTijd.Location = txtRef01.Location
                cbKwaliteit.Location = txtDiscKant.Location

                lblAlbum.Visible = False
                txtAlbum.Visible = False

                lblTaal.Top = lblJaar.Top
                cbTaal.Top = txtJaar.Top

                lblJaar.Top = lblAlbum.Top
                txtJaar.Top = txtAlbum.Top

                lblTrefwoord.Top = lblJaar.Top
                txtTrefwoord.Top = txtJaar.Top
            End If
        Else
            ' For a non-hard-disk medium with at most one disc or side, the disc/side controls are
            ' hidden. Quality, time and track number each move one slot forward.
            If intMediumType_CountOfDiscsOrSides <= 1 Then
                lblDiscKant.Visible = False
                txtDiscKant.Visible = False
                '----------------------------------------------------------------------------------------------------------
                '----------------------------------------------------------------------------------------------------------
                lblKwaliteit.Location = lblTijd.Location
                lblTijd.Location = lblTrackNummer.Location
                lblTrackNummer.Location = lblDiscKant.Location
                '----------------------------------------------------------------------------------------------------------
                '----------------------------------------------------------------------------------------------------------

                cbKwaliteit.Location = txtTijd.Location
                txtTijd.Location = txtTrack.Location
                txtTrack.Location = txtDiscKant.Location
                gbCollectie.Height = cbKwaliteit.Top + cbKwaliteit.Height + 5
            End If

            ' The file and tags pages are removed for every non-hard-disk medium, whatever the
            ' disc count.
            TabControl1.Controls.Remove(tpgBestandsGegevens)
            TabControl1.Controls.Remove(tpgTags)

        End If

        ' The group box ends 5 pixels below the quality combo box, wherever the branches above
        ' placed it.
        gbCollectie.Height = cbKwaliteit.Top + cbKwaliteit.Height + 5
    End Sub

    ''' <summary>
    ''' Saves the window geometry and tab-page order on close. CShort throws an OverflowException if
    ''' any coordinate or size is outside the Short range.
    ''' </summary>
    Private Sub Frm_203_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        ns_Functions.subSaveFormPositionAndSize(Name, CShort(Top), CShort(Left), CShort(Width), CShort(Height), strHostnameCurrentSystem, strWindowsUser, WindowState.ToString)
        ' The tab order is stored together with the blTrackIsHDA flag as well as the form name.
        ns_Functions.DoSaveArtiestTabPagesOrder(Name, blTrackIsHDA, TabControl1)
        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        Hide()
        WindowState = FormWindowState.Normal
    End Sub

    Private Sub Frm_203_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Only the Escape key triggers anything here; it calls subLocalSaveTrackDetails with
        ' False.
        If e.KeyCode = Keys.Escape Then
            subLocalSaveTrackDetails(False)
        End If
    End Sub

End Class
