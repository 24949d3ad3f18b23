Imports MuziekDatabase.MuziekDatabase.Functions
Imports MySql.Data.MySqlClient

Partial Public Class Frm_325
    Inherits System.Windows.Forms.Form

    'Geven aan of de tabbladen gegevens bevatten (vet en onderstreept in TabControl1_DrawItem)
    Private blContainsDetails, blContainsBiography, blContainsAlbumCredits, blContainsTrackCredits As Boolean
    Private blContainsBands, blContainsBandLeden, blContainsDiscography As Boolean

    Private swFormLoad As Stopwatch
    Private blArtistNameHasChanged As Boolean

    'Bladeren door de Discogs-resultaten (stap 2 van de wizard)
    Private intDiscogsDataCountOfDiscogsPages As Integer
    Private intDiscogsDataCurrentDiscogsPage As Integer
    Private intDiscogsDataCountOfDiscogsItemsSoFar As Integer
    Private intDiscogsDataSelectedListviewItemIndex As Integer

    Private lstComboBoxItemLanguage As List(Of classComboBoxItemLanguage)
    Private lstComboBoxItemCountry_A As List(Of classComboBoxItemCountry)
    Private lstComboBoxItemCountry_B As List(Of classComboBoxItemCountry)
    Private lstComboBoxItemCity_A As List(Of classComboBoxItemCity)
    Private lstComboBoxItemCity_B As List(Of classComboBoxItemCity)
    Private lstComboBoxItemGenre As List(Of classComboBoxItemGenre)

    Private intCurrentInstance As Integer
    Private blArtistIsNotCorrupt As Boolean
    Private blAliasEditing As Boolean
    Private lcTxtItem7 As Point
    Private intAliasArtiestID As Integer

    'Weergave van de credits (de form opent compact, zie Frm_325_Load)
    Private enmAlbumCreditMode As enumCreditMode = enumCreditMode.COMPACT
    Private enmTrackCreditMode As enumCreditMode = enumCreditMode.COMPACT

#Region "Database (parameters)"

    ''' <summary>
    ''' A date typed as "dd-mm-jjjj" becomes a Date for the *_SYS columns; anything else (a bare
    ''' year, empty text) becomes NULL.
    ''' </summary>
    Private Function funcLocalDateOrNull(ByVal _Date As String) As Object
        Dim datResult As Date
        If Date.TryParseExact(_Date, New String() {"dd-MM-yyyy", "d-M-yyyy"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, datResult) Then
            Return datResult
        End If
        Return DBNull.Value
    End Function

    Private Function funcLocalIdOrNull(ByVal _ID As Integer?) As Object
        If _ID.HasValue AndAlso _ID.Value <> 0 Then Return _ID.Value
        Return DBNull.Value
    End Function

#End Region

#Region "Layout"

    ''' <summary>
    ''' The three wizard panels fill the form above the button row; OK and Cancel sit at the bottom
    ''' right, delete at the bottom left.
    ''' </summary>
    Public Sub subLocalFormResized()
        If IsNothing(btnOK) Or IsNothing(pnlStep3) Then Exit Sub

        Dim intButtonTop As Integer = Me.ClientSize.Height - btnOK.Height - 8

        For Each pnlStep As Panel In New Panel() {PnlStep1, PnlStep2, pnlStep3}
            pnlStep.SetBounds(0, 0, Me.ClientSize.Width, Math.Max(0, intButtonTop - 6))
        Next

        btnCancel.Top = intButtonTop
        btnCancel.Left = Me.ClientSize.Width - btnCancel.Width - 12
        btnOK.Top = intButtonTop
        btnOK.Left = btnCancel.Left - btnOK.Width - 6
        btnArtistDelete.Top = intButtonTop
        btnArtistDelete.Left = 12

        TabControl1.SetBounds(6, TabControl1.Top, Math.Max(0, pnlStep3.Width - 12), Math.Max(0, pnlStep3.Height - TabControl1.Top - 6))
    End Sub

    ''' <summary>
    ''' chk1-3 show the labels of the artist check fields in TBL_012 (ARTIEST_CHECK_n_LABEL) and only
    ''' when ARTIEST_CHECK_n_TOON is set.
    ''' </summary>
    Public Sub subLocalShowUserCheckBoxes()
        Dim qryOutput As qryOutputDataSet = qryGetDataSet("SELECT TBL_012.* FROM TBL_012", blConnectStatus, pub_DB_Server_Type, "Frm_325.subLocalShowUserCheckBoxes")

        chk1.Visible = False
        chk2.Visible = False
        chk3.Visible = False

        Select Case qryOutput.intReturnvalue
            Case 0
                For Each drRow As DataRow In qryOutput.dsResults.Tables(0).Rows
                    If NZ_bl(drRow("ARTIEST_CHECK_1_TOON"), False) Then
                        chk1.Visible = True
                        chk1.Text = NZ_str(drRow("ARTIEST_CHECK_1_LABEL"), "")
                    End If
                    If NZ_bl(drRow("ARTIEST_CHECK_2_TOON"), False) Then
                        chk2.Visible = True
                        chk2.Text = NZ_str(drRow("ARTIEST_CHECK_2_LABEL"), "")
                    End If
                    If NZ_bl(drRow("ARTIEST_CHECK_3_TOON"), False) Then
                        chk3.Visible = True
                        chk3.Text = NZ_str(drRow("ARTIEST_CHECK_3_LABEL"), "")
                    End If
                Next
                qryOutput.dsResults.Dispose()
            Case 1
                blDatabaseConnectionLost = True
        End Select
    End Sub

    ''' <summary>
    ''' The visible check boxes are placed side by side from the left, without gaps for hidden ones.
    ''' </summary>
    Public Sub subLocalSetLocationOfUserCheckbox()
        Dim intLeft As Integer = lblEigenNaam.Left
        For Each chkX As CheckBox In New CheckBox() {chk1, chk2, chk3}
            If chkX.Visible Then
                chkX.Left = intLeft
                intLeft += Math.Max(chkX.PreferredSize.Width, 100) + 10
            End If
        Next
    End Sub

#End Region

#Region "Enabled state"

    Public Sub subLocalInitializeEnabledStateBandMember()
        'Bandleden hebben alleen het openen van het bandlid (dubbelklik); dat kan alleen met een selectie
        lstvwBandMembers.Cursor = If(lstvwBandMembers.SelectedItems.Count > 0, Cursors.Hand, Cursors.Default)
    End Sub

    Public Sub subLocalInitializeEnabledStateBands()
        lstvwBands.Cursor = If(lstvwBands.SelectedItems.Count > 0, Cursors.Hand, Cursors.Default)
    End Sub

    Public Sub subLocalInitializeEnabledStateAlbumcredit()
        Dim blSelected As Boolean = lstvwAlbumCredits.SelectedItems.Count > 0
        tsmiAlbumCreditAdd.Enabled = True
        tsmiAlbumCreditEdit.Enabled = blSelected
        btnAlbumCreditEdit.Enabled = blSelected
        tsmiAlbumCreditDelete.Enabled = blSelected
        tsmiAlbumCreditAlbumInfo.Enabled = blSelected
        tsmiAlbumCreditArtiestInfo.Enabled = blSelected
        tsmiAlbumCreditAlbumsVanDezeArtiest.Enabled = blSelected
        tsmiAlbumCreditTracksVanDezeArtiest.Enabled = blSelected
    End Sub

    Public Sub subLocalInitializeEnabledStateTrackcredit()
        Dim blSelected As Boolean = lstvwTrackCredits.SelectedItems.Count > 0
        tsmitrackCreditAdd.Enabled = True
        tsmiTrackCreditEdit.Enabled = blSelected
        btnTrackCreditEdit.Enabled = blSelected
        tsmiTrackCreditDelete.Enabled = blSelected
        tsmiTrackCreditTrackInfo.Enabled = blSelected
        tsmiTrackCreditArtiestInfo.Enabled = blSelected
        tsmiTrackCreditAlbumsVanDezeArtiest.Enabled = blSelected
        tsmiTrackCreditTracksVanDezeArtiest.Enabled = blSelected
    End Sub

    Public Sub subLocalInitializeEnabledStateRoles()
        Dim blSelected As Boolean = lstvRollen.SelectedItems.Count > 0
        tsmiRoleAddToCollection.Enabled = True
        tsmiRoleEdit.Enabled = lstvRollen.SelectedItems.Count = 1
        tsmiRoleDelete.Enabled = blSelected
    End Sub

#End Region

#Region "Artist record"

    ''' <summary>
    ''' Not corrupt means: the artist has its TBL_101 row and its TBL_501 row. For a corrupt artist the
    ''' name found in TBL_101 is kept in strArtistName, so the repair form shows it.
    ''' </summary>
    Public Function funcLocalCheckIfArtistIsNotCorrupt(ByVal _ArtistID As Integer) As Boolean
        Dim dtArtist As DataTable = funcParameterSelect("SELECT TBL_101.ARTIEST, TBL_501.ARTIEST_ID AS ID_501 FROM TBL_101 LEFT JOIN TBL_501 ON TBL_101.ARTIEST_ID = TBL_501.ARTIEST_ID WHERE TBL_101.ARTIEST_ID = @p0", "Frm_325.funcLocalCheckIfArtistIsNotCorrupt", _ArtistID)

        If IsNothing(dtArtist) Then Return True         'Geen antwoord van de database: niets repareren

        If dtArtist.Rows.Count = 0 Then
            WriteToLog("", "Frm_325.funcLocalCheckIfArtistIsNotCorrupt", 0, "Artist " & _ArtistID & " has no TBL_101 row.", False)
            Return False
        End If

        strArtistName = NZ_str(dtArtist.Rows(0)("ARTIEST"), "")
        If IsDBNull(dtArtist.Rows(0)("ID_501")) Then
            WriteToLog("", "Frm_325.funcLocalCheckIfArtistIsNotCorrupt", 0, "Artist " & _ArtistID & " has no TBL_501 row.", False)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns 0 when the name is taken by another artist or alias, -1 when the name is free (or is the
    ''' artist with _ExcludeArtistID itself), and the ARTIEST_ID when the name belongs to a corrupt
    ''' artist (a TBL_101 row that is no alias and has no TBL_501 row) that can be repaired.
    ''' </summary>
    Public Function funcLocalCheckArtist(ByVal _ArtistName As String, ByVal _ExcludeArtistID As Integer) As Short
        Dim dtArtist As DataTable = funcParameterSelect("SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_101.IS_ALIAS, TBL_501.ARTIEST_ID AS ID_501 FROM TBL_101 LEFT JOIN TBL_501 ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID WHERE TBL_101.ARTIEST = @p0", "Frm_325.funcLocalCheckArtist", _ArtistName)
        Dim intResult As Short = -1

        If Not IsNothing(dtArtist) Then
            For Each drRow As DataRow In dtArtist.Rows
                If NZ_str(drRow("ARTIEST"), "").ToUpper = _ArtistName.ToUpper Then
                    If CInt(drRow("ARTIEST_ID")) = _ExcludeArtistID Then
                        'De artiest zelf
                    ElseIf Not NZ_bl(drRow("IS_ALIAS"), False) And IsDBNull(drRow("ID_501")) Then
                        intResult = CShort(drRow("ARTIEST_ID"))
                    Else
                        Return 0
                    End If
                End If
            Next
        End If

        WriteToLog("", "Frm_325.funcLocalCheckArtist", 0, "Check of artist '" & _ArtistName & "': " & intResult & ".", False)
        Return intResult
    End Function

    ''' <summary>
    ''' Genre and native language are typed as text; an unknown text is created in TBL_104 / TBL_108.
    ''' </summary>
    Private Function funcLocalGenreID() As Integer?
        If txtGenre.Text.Length = 0 Then Return Nothing
        Dim objGenre As classTextboxSuggestionListGenre = GetGenreID(txtGenre.Text, 0, pub_DB_Server_Type)
        If objGenre.GENRE_ID = 0 Then Return funcCreateGenre(txtGenre.Text)
        Return objGenre.GENRE_ID
    End Function

    Private Function funcLocalLanguageID() As Integer?
        If cbNativeLanguage.Text.Length = 0 Then Return Nothing
        Dim objLanguage As classTextboxSuggestionListLanguage = GetLanguageID(cbNativeLanguage.Text, pub_DB_Server_Type)
        If objLanguage.LANGUAGE_ID = 0 Then Return funcCreateLanguage(cbNativeLanguage.Text)
        Return objLanguage.LANGUAGE_ID
    End Function

    Private Function funcLocalBiography() As String
        If rtxtArtiestInformatie.TextLength = 0 Then Return ""
        Return rtxtArtiestInformatie.Rtf
    End Function

    ''' <summary>
    ''' Writes a new artist (TBL_101, TBL_501 and its roles in TBL_025) from the controls through
    ''' funcArtistCreate. _ArtistID 0 is a new artist; another ID is a corrupt artist whose TBL_501 row
    ''' is rebuilt under that same ID.
    ''' </summary>
    Public Sub subLocalCreateArtist(ByVal _ArtistID As Integer)
        Dim objArtistData As New class_ArtistData

        intGenreID = funcLocalGenreID()
        intNativeLanguageID = funcLocalLanguageID()

        With objArtistData
            .strArtist = txtArtiest.Text
            .strDateA = If(blArtiestIsPersoon, txtDatumA.Text, "")
            .strDateB = If(blArtiestIsPersoon, txtDatumB.Text, "")
            .strOriginalName = If(blArtiestIsPersoon, txtEigenNaam.Text, "")
            .blIsGenderIsFemale = blArtiestIsPersoon And rbVrouw.Checked
            .blIsPerson = blArtiestIsPersoon
            .strArtistInfo = funcLocalBiography()
            .intGenreID = intGenreID
            .blCheck1 = chk1.Checked
            .blCheck2 = chk2.Checked
            .blCheck3 = chk3.Checked
            .strFotoPath = NZ_str(strFotoPad, "")
            .intCountry_A_ID = intCountry_A_ID
            .intCountry_B_ID = intCountry_B_ID
            .intCity_A_ID = intCity_A_ID
            .intCity_B_ID = intCity_B_ID
            .intTaalID = intNativeLanguageID
            .strState = If(chkArtistVerified.Visible And Not chkArtistVerified.Checked, "NIET_GECONTROLEERD", "GECONTROLEERD")
            .lstRolCollection = New List(Of class_ArtistCollectionRoles)
            For Each objRole As classRoleCollectionItem In lstCollectionOfRoles
                Dim objArtistRole As New class_ArtistCollectionRoles
                objArtistRole.intRolID = objRole.RoleID
                objArtistRole.strRol = objRole.Role
                objArtistRole.strOperation = "CREATE"
                .lstRolCollection.Add(objArtistRole)
            Next
        End With

        If _ArtistID = 0 Then
            funcArtistCreate(objArtistData)
            intArtiestID = NZ_int(objArtistData.intArtistID, 0)
            intRolVerzamelingID = NZ_int(objArtistData.intRoleCollectionID, 0)
        Else
            'Repareren: de TBL_101-rij blijft (of komt terug) onder dezelfde ID, de TBL_501-rij wordt opnieuw gemaakt
            intArtiestID = _ArtistID
            Dim dtArtist As DataTable = funcParameterSelect("SELECT TBL_101.ARTIEST_ID FROM TBL_101 WHERE TBL_101.ARTIEST_ID = @p0", "Frm_325.subLocalCreateArtist", _ArtistID)
            If Not IsNothing(dtArtist) AndAlso dtArtist.Rows.Count = 0 Then
                funcParameterExecute("INSERT INTO TBL_101 (ARTIEST_ID, ARTIEST, IS_ALIAS, ALIAS_ARTIEST_ID) VALUES (@p0, @p1, @p2, @p3)", "Frm_325.subLocalCreateArtist", _ArtistID, txtArtiest.Text, False, _ArtistID)
            Else
                funcParameterExecute("UPDATE TBL_101 SET ARTIEST = @p0, IS_ALIAS = @p1, ALIAS_ARTIEST_ID = @p2 WHERE ARTIEST_ID = @p3", "Frm_325.subLocalCreateArtist", txtArtiest.Text, False, _ArtistID, _ArtistID)
            End If
            funcParameterExecute("DELETE FROM TBL_501 WHERE ARTIEST_ID = @p0", "Frm_325.subLocalCreateArtist", _ArtistID)

            intRolVerzamelingID = 0
            If lstCollectionOfRoles.Count > 0 Then intRolVerzamelingID = GetMax("ROLVERZAMELING_ID", "TBL_501", "") + 1

            With objArtistData
                funcParameterExecute("INSERT INTO TBL_501 (ARTIEST_ID, DATUMA, DATUMB, ORIGINELENAAM, GESLACHT, PERSOON, BIO, GENRE_ID, CHECK_1, CHECK_2, CHECK_3, CHECK_4, CHECK_5, FOTO, STATUS, DATUM_IN, DATUM_WIJZIG, DATUMA_SYS, DATUMB_SYS, LAND_A_ID, LAND_B_ID, PLAATS_A_ID, PLAATS_B_ID, ROLVERZAMELING_ID, TAAL_ID) " &
                                 "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20, @p21, @p22, @p23, @p24)", "Frm_325.subLocalCreateArtist",
                                 _ArtistID, .strDateA, .strDateB, .strOriginalName, .blIsGenderIsFemale, .blIsPerson, .strArtistInfo, funcLocalIdOrNull(.intGenreID),
                                 .blCheck1, .blCheck2, .blCheck3, False, False, .strFotoPath, .strState, Now, Now, funcLocalDateOrNull(.strDateA), funcLocalDateOrNull(.strDateB),
                                 funcLocalIdOrNull(.intCountry_A_ID), funcLocalIdOrNull(.intCountry_B_ID), funcLocalIdOrNull(.intCity_A_ID), funcLocalIdOrNull(.intCity_B_ID),
                                 funcLocalIdOrNull(intRolVerzamelingID), funcLocalIdOrNull(.intTaalID))
            End With
            For Each objRole As classRoleCollectionItem In lstCollectionOfRoles
                funcParameterExecute("INSERT INTO TBL_025 (RV_ID, ROL_ID) VALUES (@p0, @p1)", "Frm_325.subLocalCreateArtist", intRolVerzamelingID, objRole.RoleID)
            Next
        End If

        'De naam is nu van deze artiest: bij het sluiten (dat onder Mono alle velden valideert) niet opnieuw als "bestaat al" weigeren
        txtArtiest.CausesValidation = False
        'De rollen zijn met de artiest weggeschreven
        lstCollectionOfRoles.ForEach(Sub(x) x.DatabaseAction = enumDatabaseAction.NotModified)
        strArtistName = txtArtiest.Text
        WriteToLog("", "Frm_325.subLocalCreateArtist", 0, "Artist '" & strArtistName & "' written, ARTIEST_ID = " & intArtiestID & ".", False)
    End Sub

    ''' <summary>
    ''' Writes the edited name (TBL_101) and the details (TBL_501) of the artist being edited.
    ''' </summary>
    Public Sub subLocalUpdateArtist()
        intGenreID = funcLocalGenreID()
        intNativeLanguageID = funcLocalLanguageID()

        funcParameterExecute("UPDATE TBL_101 SET ARTIEST = @p0 WHERE ARTIEST_ID = @p1", "Frm_325.subLocalUpdateArtist", txtArtiest.Text, intArtiestID)

        funcParameterExecute("UPDATE TBL_501 SET DATUMA = @p0, DATUMB = @p1, ORIGINELENAAM = @p2, GESLACHT = @p3, PERSOON = @p4, BIO = @p5, GENRE_ID = @p6, " &
                         "CHECK_1 = @p7, CHECK_2 = @p8, CHECK_3 = @p9, FOTO = @p10, STATUS = @p11, DATUM_WIJZIG = @p12, DATUMA_SYS = @p13, DATUMB_SYS = @p14, " &
                         "LAND_A_ID = @p15, LAND_B_ID = @p16, PLAATS_A_ID = @p17, PLAATS_B_ID = @p18, TAAL_ID = @p19 WHERE ARTIEST_ID = @p20", "Frm_325.subLocalUpdateArtist",
                         If(blArtiestIsPersoon, txtDatumA.Text, ""), If(blArtiestIsPersoon, txtDatumB.Text, ""), If(blArtiestIsPersoon, txtEigenNaam.Text, ""),
                         blArtiestIsPersoon And rbVrouw.Checked, blArtiestIsPersoon, funcLocalBiography(), funcLocalIdOrNull(intGenreID),
                         chk1.Checked, chk2.Checked, chk3.Checked, NZ_str(strFotoPad, ""), If(chkArtistVerified.Checked, "GECONTROLEERD", "NIET_GECONTROLEERD"), Now,
                         funcLocalDateOrNull(If(blArtiestIsPersoon, txtDatumA.Text, "")), funcLocalDateOrNull(If(blArtiestIsPersoon, txtDatumB.Text, "")),
                         funcLocalIdOrNull(intCountry_A_ID), funcLocalIdOrNull(intCountry_B_ID), funcLocalIdOrNull(intCity_A_ID), funcLocalIdOrNull(intCity_B_ID),
                         funcLocalIdOrNull(intNativeLanguageID), intArtiestID)

        strArtistName = txtArtiest.Text
        WriteToLog("", "Frm_325.subLocalUpdateArtist", 0, "Artist updated, ARTIEST_ID = " & intArtiestID & ".", False)
    End Sub

    ''' <summary>
    ''' Brings the collections that are edited in place in the form up to date before they are
    ''' compared with the database: the periods of a band (dgvPeriode) and renamed aliases (lstvAlias).
    ''' </summary>
    Public Sub subLocalUpdateAllCollectionList()
        'Periodes uit het grid
        Dim lstGridPeriodeIDs As New List(Of Integer)
        If Not blArtiestIsPersoon Then
            For Each dgRow As DataGridViewRow In dgvPeriode.Rows
                If dgRow.IsNewRow Then Continue For
                Dim strDateA As String = NZ_str(dgRow.Cells(1).Value, "")
                Dim strDateB As String = NZ_str(dgRow.Cells(2).Value, "")
                If IsNothing(dgRow.Tag) Then
                    If strDateA.Length > 0 Or strDateB.Length > 0 Then
                        Dim objPeriode As New classPeriode
                        objPeriode.DateA = strDateA
                        objPeriode.DateB = strDateB
                        objPeriode.DatabaseAction = enumDatabaseAction.Created
                        lstCollectionOfPeriodes.Add(objPeriode)
                        dgRow.Tag = 0
                    End If
                Else
                    lstGridPeriodeIDs.Add(CInt(dgRow.Tag))
                    Dim objPeriode As classPeriode = lstCollectionOfPeriodes.Find(Function(x) x.PeriodeID = CInt(dgRow.Tag) And x.DatabaseAction <> enumDatabaseAction.Created)
                    If Not IsNothing(objPeriode) AndAlso (objPeriode.DateA <> strDateA Or objPeriode.DateB <> strDateB) Then
                        objPeriode.DateA = strDateA
                        objPeriode.DateB = strDateB
                        objPeriode.DatabaseAction = enumDatabaseAction.Updated
                    End If
                End If
            Next
        End If
        For Each objPeriode As classPeriode In lstCollectionOfPeriodes
            If objPeriode.DatabaseAction <> enumDatabaseAction.Created And Not lstGridPeriodeIDs.Contains(objPeriode.PeriodeID) Then
                objPeriode.DatabaseAction = enumDatabaseAction.Deleted
            End If
        Next

        'Aliassen die in de lijst hernoemd zijn
        For Each objAlias As classArtistAlias In lstCollectionOfAliases
            If objAlias.DatabaseAction = enumDatabaseAction.Created Then
                objAlias.ArtistAliasName = objAlias.ArtistAliasNameNew
            End If
        Next
        lstCollectionOfAliases.RemoveAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created And (NZ_str(x.ArtistAliasName, "").Length = 0 Or x.ArtistAliasName = "Nieuwe alias ..."))
    End Sub

    ''' <summary>
    ''' Writes the roles marked Created / Deleted to TBL_025 under the artist's role collection
    ''' (TBL_501.ROLVERZAMELING_ID); a new collection ID is given when the artist has none yet, and the
    ''' ID is cleared when no role is left.
    ''' </summary>
    Public Sub subLocalRolesWrite(ByVal _ArtistID As Integer, ByVal _RoleCollectionID As Integer, ByVal _Roles As List(Of classRoleCollectionItem))
        Dim intCreated As Integer = 0
        Dim intDeleted As Integer = 0

        For Each objRole As classRoleCollectionItem In _Roles.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted)
            funcParameterExecute("DELETE FROM TBL_025 WHERE RV_ID = @p0 AND ROL_ID = @p1", "Frm_325.subLocalRolesWrite", _RoleCollectionID, objRole.RoleID)
            intDeleted += 1
        Next

        For Each objRole As classRoleCollectionItem In _Roles.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created)
            If _RoleCollectionID = 0 Then
                _RoleCollectionID = GetMax("ROLVERZAMELING_ID", "TBL_501", "") + 1
                funcParameterExecute("UPDATE TBL_501 SET ROLVERZAMELING_ID = @p0 WHERE ARTIEST_ID = @p1", "Frm_325.subLocalRolesWrite", _RoleCollectionID, _ArtistID)
            End If
            funcParameterExecute("INSERT INTO TBL_025 (RV_ID, ROL_ID) VALUES (@p0, @p1)", "Frm_325.subLocalRolesWrite", _RoleCollectionID, objRole.RoleID)
            intCreated += 1
        Next

        If _RoleCollectionID <> 0 And _Roles.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted).Count = 0 Then
            funcParameterExecute("UPDATE TBL_501 SET ROLVERZAMELING_ID = NULL WHERE ARTIEST_ID = @p0", "Frm_325.subLocalRolesWrite", _ArtistID)
            _RoleCollectionID = 0
        End If

        intRolVerzamelingID = _RoleCollectionID
        WriteToLog("", "Frm_325.subLocalRolesWrite", 0, "Roles created: " & intCreated & "; roles deleted: " & intDeleted & ".", False)
    End Sub

    ''' <summary>
    ''' Track twin of subLocalAlbumCreditDelete: TBL_033 holds the links, TBL_034 the credits and
    ''' TBL_503.CREDITVERZAMELING_ID the track's pointer.
    ''' </summary>
    Public Sub subLocalTrackCreditDelete(ByVal _TrackCredit As classAlbumOrTrackCredit)
        Dim intRoleAmount As Integer = DoCount("CREDIT_ID", "TBL_033", "CREDIT_VERZAMELING_ID = " & _TrackCredit.CreditCollectionID, pub_DB_Server_Type)

        If intRoleAmount = 1 Then
            funcParameterExecute("DELETE FROM TBL_033 WHERE CREDIT_VERZAMELING_ID = @p0", "Frm_325.subLocalTrackCreditDelete", _TrackCredit.CreditCollectionID)
            funcParameterExecute("UPDATE TBL_503 SET CREDITVERZAMELING_ID = NULL WHERE TRACK_ID = @p0", "Frm_325.subLocalTrackCreditDelete", _TrackCredit.AlbumOrTrackID)
            For Each objCreditItem As classAlbumOrTrackCreditItem In _TrackCredit.ListOfCredits
                funcParameterExecute("DELETE FROM TBL_034 WHERE CREDIT_ID = @p0", "Frm_325.subLocalTrackCreditDelete", objCreditItem.CreditID)
            Next
        ElseIf intRoleAmount > 1 Then
            For Each objCreditItem As classAlbumOrTrackCreditItem In _TrackCredit.ListOfCredits
                funcParameterExecute("DELETE FROM TBL_033 WHERE CREDIT_VERZAMELING_ID = @p0 AND CREDIT_ID = @p1", "Frm_325.subLocalTrackCreditDelete", _TrackCredit.CreditCollectionID, objCreditItem.CreditID)
                funcParameterExecute("DELETE FROM TBL_034 WHERE CREDIT_ID = @p0", "Frm_325.subLocalTrackCreditDelete", objCreditItem.CreditID)
            Next
        End If

        WriteToLog("", "Frm_325.subLocalTrackCreditDelete", 0, "Trackcredit deleted: " & _TrackCredit.MainArtistName & " - " & _TrackCredit.MainTitle & "; count of roles deleted: " & _TrackCredit.ListOfCredits.Count, False)
    End Sub

#End Region

#Region "Lists and tree"

    ''' <summary>
    ''' Removes the selected credits from the list view and from the form's collection; the save
    ''' compares the collection with the database and deletes what is gone.
    ''' </summary>
    Public Sub subLocalDeleteFromListviewCredit(ByVal _Listview As ListView, ByVal _List As List(Of classAlbumOrTrackCredit))
        For Each lvwItem As cstmListviewItemCredit In _Listview.SelectedItems.Cast(Of cstmListviewItemCredit).ToList()
            _List.RemoveAll(Function(x) x.AlbumOrTrackID = lvwItem.AlbumOrTrackID And x.MainArtistID = lvwItem.MainArtiestID)
            lvwItem.Remove()
        Next
        InitializeBackGroundColorForListview(_Listview)
        subLocalAdjustLayOutTabControl(If(_Listview Is lstvwAlbumCredits, tpgAlbumCredits.Name, tpgTrackCredits.Name))
    End Sub

    ''' <summary>
    ''' Walks the discography tree from _TreeNode down. "AllAlbumsAndTracks" renames the artist in the
    ''' text of every album and track node; otherwise only the node of _AlbumID / _TrackID gets the new
    ''' title.
    ''' </summary>
    Public Sub subLocalFindAndUpdateDiscographyItem(ByVal _TreeNode As TreeNode, ByVal _AlbumID As Integer, ByVal _TrackID As Integer, ByVal _TitleOld As String, ByVal _TitleNew As String, ByVal _ArtistOld As String, ByVal _ArtistNew As String, ByVal _Mode As String)
        Dim nodeX As CstmTreeNodeDiscography = TryCast(_TreeNode, CstmTreeNodeDiscography)

        If Not IsNothing(nodeX) Then
            If _Mode = "AllAlbumsAndTracks" Then
                If _ArtistOld.Length > 0 And nodeX.TreeNodeType <> CstmTreeNodeDiscography.enumTreeNodeType.DUMMY Then
                    nodeX.Text = Replace(nodeX.Text, _ArtistOld, _ArtistNew, , , CompareMethod.Binary)
                End If
                If _TitleOld.Length > 0 And (nodeX.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.ALBUM Or nodeX.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.TRACK) Then
                    nodeX.Text = Replace(nodeX.Text, _TitleOld, _TitleNew, , , CompareMethod.Binary)
                End If
            ElseIf (_TrackID <> 0 And nodeX.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.TRACK And nodeX.TrackID = _TrackID) _
                Or (_TrackID = 0 And _AlbumID <> 0 And nodeX.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.ALBUM And nodeX.AlbumID = _AlbumID) Then
                nodeX.Text = Replace(nodeX.Text, _TitleOld, _TitleNew, , , CompareMethod.Binary)
            End If
        End If

        For Each nodeChild As TreeNode In _TreeNode.Nodes
            subLocalFindAndUpdateDiscographyItem(nodeChild, _AlbumID, _TrackID, _TitleOld, _TitleNew, _ArtistOld, _ArtistNew, _Mode)
        Next
    End Sub

    ''' <summary>
    ''' Pastes the clipboard into the biography: RTF when the clipboard holds it, else plain text.
    ''' </summary>
    Public Sub subLocalDoPasteText()
        If Clipboard.ContainsText(TextDataFormat.Rtf) Then
            rtxtArtiestInformatie.SelectedRtf = Clipboard.GetText(TextDataFormat.Rtf)
        ElseIf Clipboard.ContainsText() Then
            rtxtArtiestInformatie.SelectedText = Clipboard.GetText()
        End If
    End Sub

#End Region

#Region "Realtime updates from other forms"

    ''' <summary>
    ''' A country renamed for all artists (Frm_703 / case change) is passed on to the form that
    ''' opened this one when that is also an artist window.
    ''' </summary>
    Public Sub subLocalUpdateCallingFormAttributeChangedCountry(ByVal _Old As String, ByVal _New As String, ByVal _Mode As String, ByVal _EditingArtistID As Integer, ByVal _Field As String)
        If Not IsNothing(frmCallingForm) AndAlso TypeOf frmCallingForm Is Frm_325 AndAlso Not frmCallingForm.IsDisposed Then
            CType(frmCallingForm, Frm_325).subLocalRealTimeUpdateAttributeChangedCountry(_Old, _New, _Mode)
        End If
        WriteToLog("", "Frm_325.subLocalUpdateCallingFormAttributeChangedCountry", 0, _Field & ": '" & _Old & "' -> '" & _New & "' (" & _Mode & ", artist " & _EditingArtistID & ").", False)
    End Sub

    Public Sub subLocalRealTimeUpdateAttributeChangedCountry(ByVal _Old As String, ByVal _New As String, ByVal _Mode As String)
        If _Mode <> enumModifyMode.AllAlbumsAndTracks.ToString Then Exit Sub
        For Each txtX As TextBox In New TextBox() {txtCountryA, txtCountryB}
            If txtX.Text = _Old Then
                txtX.Text = _New
                txtX.Tag = _New
            End If
        Next
    End Sub

    ''' <summary>
    ''' Called by Frm_203 when a track title changes: the discography nodes follow.
    ''' </summary>
    Public Sub subLocalRealTimeUpdateAttributeChangedTitle(ByVal _Old As String, ByVal _New As String, ByVal _Mode As String, ByVal _AlbumID As Integer, ByVal _EditingTrackID As Integer)
        For Each nodeX As TreeNode In trvwDiscography.Nodes
            subLocalFindAndUpdateDiscographyItem(nodeX, _AlbumID, _EditingTrackID, _Old, _New, "", "", _Mode)
        Next
        For Each lvwItem As ListViewItem In lstvwAlbumCredits.Items.Cast(Of ListViewItem).Concat(lstvwTrackCredits.Items.Cast(Of ListViewItem))
            Dim itmCredit As cstmListviewItemCredit = TryCast(lvwItem, cstmListviewItemCredit)
            If Not IsNothing(itmCredit) AndAlso (_Mode = "AllAlbumsAndTracks" Or (lvwItem.ListView Is lstvwTrackCredits And itmCredit.AlbumOrTrackID = _EditingTrackID)) Then
                lvwItem.Text = Replace(lvwItem.Text, " - " & _Old, " - " & _New, , , CompareMethod.Binary)
            End If
        Next
    End Sub

    Public Sub subLocalRealTimeUpdateAttributeChangedLanguage(ByVal _Old As String, ByVal _New As String, ByVal _Mode As String)
        If _Mode = enumModifyMode.AllAlbumsAndTracks.ToString And cbNativeLanguage.Text = _Old Then
            cbNativeLanguage.Text = _New
            cbNativeLanguage.Tag = _New
        End If
    End Sub

    Public Sub subLocalRealTimeUpdateAttributeChangedGenre(ByVal _Old As String, ByVal _New As String, ByVal _Mode As String)
        If _Mode = enumModifyMode.AllAlbumsAndTracks.ToString And txtGenre.Text = _Old Then
            txtGenre.Text = _New
            txtGenre.Tag = _New
        End If
    End Sub

#End Region

#Region "Role picker"

    ''' <summary>
    ''' Lets the user tick roles from TBL_026. _Checked are ticked at the start; returns the ticked
    ''' roles, or Nothing when the dialog is cancelled.
    ''' </summary>
    Private Function funcLocalPickRoles(ByVal _Title As String, ByVal _Checked As List(Of Integer), ByVal _Single As Boolean) As List(Of classRoleCollectionItem)
        Dim qryOutput As qryOutputDataSet = qryGetDataSet("SELECT TBL_026.ROL_ID, TBL_026.ROL FROM TBL_026 ORDER BY TBL_026.ROL", blConnectStatus, pub_DB_Server_Type, "Frm_325.funcLocalPickRoles")
        If qryOutput.intReturnvalue <> 0 Then
            If qryOutput.intReturnvalue = 1 Then blDatabaseConnectionLost = True
            Return Nothing
        End If

        Using frmPicker As New Form, clbRoles As New CheckedListBox, btnPickOK As New Button, btnPickCancel As New Button
            frmPicker.Text = _Title
            frmPicker.FormBorderStyle = FormBorderStyle.FixedDialog
            frmPicker.MinimizeBox = False
            frmPicker.MaximizeBox = False
            frmPicker.ShowInTaskbar = False
            frmPicker.StartPosition = FormStartPosition.CenterParent
            frmPicker.ClientSize = New Size(260, 330)
            clbRoles.SetBounds(8, 8, 244, 280)
            clbRoles.CheckOnClick = True
            btnPickOK.SetBounds(96, 296, 75, 25)
            btnPickOK.Text = "OK"
            btnPickOK.DialogResult = DialogResult.OK
            btnPickCancel.SetBounds(177, 296, 75, 25)
            btnPickCancel.Text = "Annuleren"
            btnPickCancel.DialogResult = DialogResult.Cancel
            frmPicker.Controls.AddRange(New Control() {clbRoles, btnPickOK, btnPickCancel})
            frmPicker.AcceptButton = btnPickOK
            frmPicker.CancelButton = btnPickCancel

            For Each drRole As DataRow In qryOutput.dsResults.Tables(0).Rows
                Dim objRole As New classRoleCollectionItem
                objRole.RoleID = CInt(drRole("ROL_ID"))
                objRole.Role = NZ_str(drRole("ROL"), "")
                clbRoles.Items.Add(New KeyValuePair(Of String, classRoleCollectionItem)(objRole.Role, objRole), _Checked.Contains(objRole.RoleID))
            Next
            clbRoles.DisplayMember = "Key"
            qryOutput.dsResults.Dispose()

            If _Single Then
                AddHandler clbRoles.ItemCheck, Sub(s, e)
                                                   If e.NewValue = CheckState.Checked Then
                                                       For i As Integer = 0 To clbRoles.Items.Count - 1
                                                           If i <> e.Index Then clbRoles.SetItemChecked(i, False)
                                                       Next
                                                   End If
                                               End Sub
            End If

            If frmPicker.ShowDialog(Me) <> DialogResult.OK Then Return Nothing

            Dim lstResult As New List(Of classRoleCollectionItem)
            For Each objItem As KeyValuePair(Of String, classRoleCollectionItem) In clbRoles.CheckedItems
                lstResult.Add(objItem.Value)
            Next
            Return lstResult
        End Using
    End Function

    ''' <summary>
    ''' Edits the roles of the selected credit: ticked roles that are new get a credit item, roles no
    ''' longer ticked lose theirs. The save compares the collection with the database.
    ''' </summary>
    Private Sub subLocalEditCredit(ByVal _Listview As ListView, ByVal _List As List(Of classAlbumOrTrackCredit), ByVal _Button As Button, ByVal _Mode As enumCreditMode)
        If _Listview.SelectedItems.Count = 0 Then Exit Sub

        Dim lvwItem As cstmListviewItemCredit = CType(_Listview.SelectedItems(0), cstmListviewItemCredit)
        Dim objCredit As classAlbumOrTrackCredit = _List.Find(Function(x) x.AlbumOrTrackID = lvwItem.AlbumOrTrackID And x.MainArtistID = lvwItem.MainArtiestID)
        If IsNothing(objCredit) Then Exit Sub

        Dim lstPicked As List(Of classRoleCollectionItem) = funcLocalPickRoles(lvwItem.Text, objCredit.ListOfCredits.Select(Function(x) x.RoleID).ToList(), False)
        If IsNothing(lstPicked) Then Exit Sub

        'Het artiest-ID waaronder nieuwe rollen komen: dat van de bestaande rollen (kan een alias zijn), anders de artiest zelf
        Dim intCreditArtistID As Integer = intArtiestID
        Dim strCreditArtistName As String = txtArtiest.Text
        If objCredit.ListOfCredits.Count > 0 Then
            intCreditArtistID = objCredit.ListOfCredits(0).ArtistID
            strCreditArtistName = objCredit.ListOfCredits(0).ArtistName
        End If

        objCredit.ListOfCredits.RemoveAll(Function(x) Not lstPicked.Exists(Function(r) r.RoleID = x.RoleID))
        For Each objRole As classRoleCollectionItem In lstPicked
            If Not objCredit.ListOfCredits.Exists(Function(x) x.RoleID = objRole.RoleID) Then
                Dim objItem As New classAlbumOrTrackCreditItem
                objItem.ArtistID = intCreditArtistID
                objItem.ArtistName = strCreditArtistName
                objItem.IsAlias = intCreditArtistID <> intArtiestID
                objItem.RoleID = objRole.RoleID
                objItem.Role = objRole.Role
                objItem.DatabaseAction = enumDatabaseAction.NotModified   'de vergelijking bij het opslaan bepaalt Created
                objCredit.ListOfCredits.Add(objItem)
            End If
        Next
        If objCredit.ListOfCredits.Count = 0 Then _List.Remove(objCredit)

        subLocalAddAlbumOrTrackCreditsToListview(_List, _Listview, _Button, _Mode)
        subAdjustColumnWidthsOfListviews(_Listview)
        subLocalAdjustLayOutTabControl(If(_Listview Is lstvwAlbumCredits, tpgAlbumCredits.Name, tpgTrackCredits.Name))
    End Sub

#End Region

End Class

''' <summary>
''' A node of the discography tree (artist, album, disc or side, track, or the DUMMY child that marks
''' a node whose children are loaded on first expand).
''' </summary>
Public Class CstmTreeNodeDiscography
    Inherits TreeNode

    Public Enum enumTreeNodeType
        ARTIST
        ALBUM
        TRACK
        DISC_OR_SIDE
        DUMMY
    End Enum

    Public TreeNodeType As enumTreeNodeType
    Public ArtistID As Integer
    Public AlbumID As Integer
    Public TrackID As Integer
    Public TrackNummer As Integer
    Public InVerzameling As Boolean
    Public Incompleet As Boolean
    Public IsHDA As Boolean
    Public HDA_FileLocation As String = ""
    Public HDA_FileName As String = ""
End Class

''' <summary>
''' A row of the album or track credit list: the album or track and its main artist.
''' </summary>
Public Class cstmListviewItemCredit
    Inherits ListViewItem

    Public AlbumOrTrackID As Integer
    Public MainArtiestID As Integer
End Class

''' <summary>
''' A row of the bands list: BandID is the band's ARTIEST_ID.
''' </summary>
Public Class cstmListviewItemBand
    Inherits ListViewItem

    Public BandID As Integer
End Class

''' <summary>
''' A row of the band members list: ArtistID is the member as entered (possibly an alias),
''' AliasArtistID the main artist behind it.
''' </summary>
Public Class cstmListviewItemBandMember
    Inherits ListViewItem

    Public ArtistID As Integer
    Public AliasArtistID As Integer
End Class
