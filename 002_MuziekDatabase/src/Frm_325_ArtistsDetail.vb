Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_325
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents btnChangeArtiestType As System.Windows.Forms.Button
    Friend WithEvents tpgBandleden As System.Windows.Forms.TabPage
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblGeslacht As System.Windows.Forms.Label
    Friend WithEvents lblGenre As System.Windows.Forms.Label
    Friend WithEvents lblLandB As System.Windows.Forms.Label
    Friend WithEvents lblLandA As System.Windows.Forms.Label
    Friend WithEvents lblDatumB As System.Windows.Forms.Label
    Friend WithEvents lblDatumA As System.Windows.Forms.Label
    Friend WithEvents lblEigenNaam As System.Windows.Forms.Label
    Friend WithEvents lblPlaatsB As System.Windows.Forms.Label
    Friend WithEvents lblPlaatsA As System.Windows.Forms.Label
    Friend WithEvents lblNativeLanguage As System.Windows.Forms.Label
    Friend WithEvents btnTrackCreditEdit As System.Windows.Forms.Button
    Friend WithEvents tsmiTrackCreditEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTrackCreditCompactView As System.Windows.Forms.Button
    Friend WithEvents clmnAlbum As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmnAlbumCreditRoleCollection As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAlbumCreditCompactView As System.Windows.Forms.Button
    Friend WithEvents btnAlbumCreditEdit As System.Windows.Forms.Button
    Friend WithEvents tsmiAlbumCreditEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnArtistDelete As System.Windows.Forms.Button
    Friend WithEvents lstvwBandMembers As System.Windows.Forms.ListView
    Friend WithEvents clmBandMemberName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmRoleCollection As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmPeriod As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRoleEdit As System.Windows.Forms.Button
    Friend WithEvents cmsRoles As ContextMenuStrip
    Friend WithEvents tsmiRoleEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRoleAddToCollection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRoleDelete As System.Windows.Forms.ToolStripMenuItem

    Dim FormMode As enumFormMode
    Dim lcLblItem1, lcTxtItem1 As Point
    Dim lcLblItem2, lcTxtItem2 As Point
    Dim lcLblItem3, lcTxtItem3 As Point
    Dim lcLblItem4, lcTxtItem4 As Point
    Dim lcLblItem5, lcTxtItem5 As Point
    Dim lcLblItem6, lcTxtItem6 As Point
    Dim lclblItem7 As Point
    Dim frmCallingForm As Form
    Dim strArtistName As String
    Dim intEditingAlbumID As Integer


    ' ================================================================================================================================================================
    ' Rerouted windows events
    ' ================================================================================================================================================================

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Windows keeps the low four bits of a system-command wParam for its own use, so only the
        ' masked value can be compared.
        Dim lngMsg As Long = m.WParam.ToInt64
        ' The two masks combine to &HFFF0; for example, a wParam of &HF062 gives &HF060.
        Dim lngMenuInvoked As Long = lngMsg And &HFFFFL And &HFFF0L

        ' Skip validation when the form is closed via the system menu
        If lngMenuInvoked = &HF060 Then
            ' This is turned off before the message reaches the base class, so the artist name's
            ' validation cannot cancel the close. It stays off afterwards.
            Me.txtArtiest.CausesValidation = False
        End If

        MyBase.WndProc(m)
    End Sub


    ' ================================================================================================================================================================
    ' User Interface update interface 
    ' ================================================================================================================================================================

#Region "Interface_Properties"

    Public Property interface_FormMode() As enumFormMode
        Get
            Return FormMode
        End Get
        Set(ByVal value As enumFormMode)
            FormMode = value
        End Set
    End Property

    Public Property interface_intArtiestID() As Integer
        Get
            Return intArtiestID
        End Get
        Set(ByVal value As Integer)
            intArtiestID = value
        End Set
    End Property

    Public Property interface_intEditingArtiestID() As Integer
        Get
            Return intEditingArtiestID
        End Get
        Set(ByVal value As Integer)
            intEditingArtiestID = value
        End Set
    End Property

    Public Property interface_intEditingAlbumID() As Integer
        Get
            Return intEditingAlbumID
        End Get
        Set(ByVal value As Integer)
            intEditingAlbumID = value
        End Set
    End Property

    Public Property interface_intGenreID() As Integer
        Get
            Return intGenreID
        End Get
        Set(ByVal value As Integer)
            intGenreID = value
        End Set
    End Property

    Public Property interface_intTaalID() As Integer
        Get
            ' This is checked first so that an unset language reads as 0 (Nothing as Integer)
            ' instead of failing the conversion from Integer?.
            If IsNothing(Me.intNativeLanguageID) Then
                Return Nothing
            Else
                Return intNativeLanguageID
            End If
        End Get
        Set(ByVal value As Integer)
            ' Once this property has been set, the backing field always holds a value.
            intNativeLanguageID = value
        End Set
    End Property

    Public Property interface_strArtistName() As String
        Get
            Return strArtistName
        End Get
        Set(ByVal value As String)
            strArtistName = value
        End Set
    End Property

    Public Property interface_frmCallingForm() As Form
        Get
            Return frmCallingForm
        End Get
        Set(value As Form)
            frmCallingForm = value
        End Set
    End Property


#End Region

    ' ================================================================================================================================================================
    ' Layout-modification routines
    ' ================================================================================================================================================================

#Region "Layout"

    ''' <summary>
    ''' This places the fields on fixed slot points: seven slots for a person, five for a band. The
    ''' slot points must be filled before the first call, because unset Points are (0,0) and every
    ''' field would stack in the corner.
    ''' </summary>
    Sub subLocalModifyLayout(ByVal blFormLoaded As Boolean)
        Dim swModifyLayout As New Stopwatch
        swModifyLayout.Start()

        If blArtiestIsPersoon Then
            ' De record stelt een persoon voor
            lblEigenNaam.Visible = True
            ' In person mode the own-name and first-date rows take slots 1 and 2. In band mode
            ' these rows are hidden and everything below them moves up two slots.
            lblEigenNaam.Location = lcLblItem1
            txtEigenNaam.Visible = True
            txtEigenNaam.Location = lcTxtItem1

            lblDatumA.Visible = True
            lblDatumA.Location = lcLblItem2
            txtDatumA.Visible = True
            txtDatumA.Location = lcTxtItem2

            ' The second date row keeps its designer position in both modes; only its visibility
            ' changes.
            lblDatumB.Visible = True
            txtDatumB.Visible = True

            lblLandA.Location = lcLblItem3
            txtCountryA.Location = lcTxtItem3
            lblLandA.Text = "Geboorte: land:"
            ' Only Top is copied, so the city fields keep their own Left and stay on the same row
            ' as the matching country field.
            lblPlaatsA.Top = lblLandA.Top
            txtCityA.Top = txtCountryA.Top

            ' The caption of lblLandB is never changed by this routine, so it shows the same text
            ' for a person and for a band.
            lblLandB.Location = lcLblItem4
            txtCountryB.Location = lcTxtItem4
            lblPlaatsB.Top = lblLandB.Top
            txtCityB.Top = txtCountryB.Top

            lblGenre.Location = lcLblItem5
            txtGenre.Location = lcTxtItem5

            lblNativeLanguage.Location = lcLblItem6
            cbNativeLanguage.Location = lcTxtItem6

            ' The gender label is shared: it reads "Periode:" in band mode and must be reset to
            ' "Geslacht:" here.
            lblGeslacht.Text = "Geslacht:"
            lblGeslacht.Location = lclblItem7
            rbMan.Visible = True
            rbVrouw.Visible = True

            dgvPeriode.Visible = False

            ' The band-members tab is removed only when blFormLoaded is True. Neither branch adds
            ' it back.
            If blFormLoaded Then
                Me.TabControl1.Controls.Remove(Me.tpgBandleden)
            End If

            ' The button shows the type it would switch to, not the current type.
            Me.btnChangeArtiestType.Image = Me.ImageList1.Images("BAND")

        ElseIf Not blArtiestIsPersoon Then
            ' De record stelt een band voor

            ' De Persoon-specifieke velden onzichtbaar maken
            lblEigenNaam.Visible = False
            txtEigenNaam.Visible = False

            lblDatumA.Visible = False
            txtDatumA.Visible = False

            lblDatumB.Visible = False
            txtDatumB.Visible = False

            ' In band mode the founding country takes the first slot, and its caption is replaced.
            lblLandA.Location = lcLblItem1
            txtCountryA.Location = lcTxtItem1
            lblLandA.Text = "Land oprichting:"

            lblPlaatsA.Top = lblLandA.Top
            txtCityA.Top = txtCountryA.Top

            lblLandB.Location = lcLblItem2
            txtCountryB.Location = lcTxtItem2
            lblPlaatsB.Top = lblLandB.Top
            txtCityB.Top = txtCountryB.Top

            lblGenre.Location = lcLblItem3
            txtGenre.Location = lcTxtItem3

            lblNativeLanguage.Location = lcLblItem4
            cbNativeLanguage.Location = lcTxtItem4

            lblGeslacht.Text = "Periode:"
            ' The period grid sits in slot 5, which is where the genre field is in person mode.
            lblGeslacht.Location = lcLblItem5
            dgvPeriode.Location = lcTxtItem5
            dgvPeriode.Visible = True

            rbMan.Visible = False
            rbVrouw.Visible = False

            Me.btnChangeArtiestType.Image = Me.ImageList1.Images("PERSOON")
        End If

        swModifyLayout.Stop()
        If blArtiestIsPersoon Then
            ' The elapsed time is passed as whole milliseconds.
            WriteToLog("", "Frm_325.subLocalModifyLayout", CInt(swModifyLayout.ElapsedMilliseconds), "Subroutine executed; artist type = 'person'.", False)
        Else
            WriteToLog("", "Frm_325.subLocalModifyLayout", CInt(swModifyLayout.ElapsedMilliseconds), "Subroutine executed; artist type = 'band'.", False)

        End If
    End Sub

#End Region

End Class
