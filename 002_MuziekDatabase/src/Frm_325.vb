' Loads one artist's record from the database and shows it on this form, together with the
' artist's aliases, periods, roles, bands and band members. subLocalGetBasicArtistInfo reads
' intArtiestID, which must be set first. It fills the text boxes and keeps the looked-up IDs in
' private fields. The funcLocal...FromDatabase functions return lists. The subLocalAdd... subs
' draw the lstCollection fields or a passed list into the grid and list views, so those fields
' must be assigned before the subs run. Each routine times itself with a Stopwatch and logs the
' elapsed milliseconds. In the query routines a lost connection only sets the shared
' blDatabaseConnectionLost flag.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_325
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled from the PERSOON column of the artist record.
    ''' </summary>
    Private blArtiestIsPersoon As Boolean
    ''' <summary>
    ''' Input key for subLocalGetBasicArtistInfo; that sub then overwrites it with the ARTIEST_ID of
    ''' the row it reads.
    ''' </summary>
    Public intArtiestID As Integer
    Private blPersoonIsVrouw As Boolean
    Private intBandLidID As Integer
    ''' <summary>
    ''' Loaded from ROLVERZAMELING_ID, with Nothing passed as the NZ_int fallback.
    ''' </summary>
    Public intRolVerzamelingID As Integer
    Private intBandDataID As Integer
    Private strFotoPad As String
    ''' <summary>
    ''' Language, country, city and genre IDs are nullable. The loader passes 0 as the fallback for
    ''' country, city and genre, but Nothing for language.
    ''' </summary>
    Private intNativeLanguageID As Integer?
    Private intCountry_A_ID As Integer?
    Private intCountry_B_ID As Integer?
    Private intCity_A_ID As Integer?
    Private intCity_B_ID As Integer?
    Private intGenreID As Integer?
    ''' <summary>
    ''' The alias, role and period lists are read by the subLocalAdd... subs. They must be assigned
    ''' before those subs run, or the For Each fails on Nothing.
    ''' </summary>
    Private lstCollectionOfAliases As List(Of classArtistAlias)
    Private lstCollectionOfRoles As List(Of classRoleCollectionItem)
    Private lstCollectionOfPeriodes As List(Of classPeriode)
    ''' <summary>
    ''' Holds the artist name as it was at load time, alongside txtArtiest.Tag.
    ''' </summary>
    Private strArtistNameOld As String

    Friend WithEvents rtxtArtiestInformatie As System.Windows.Forms.RichTextBox
    Friend WithEvents txtArtiest As System.Windows.Forms.TextBox
    Friend WithEvents rbVrouw As System.Windows.Forms.RadioButton
    Friend WithEvents rbMan As System.Windows.Forms.RadioButton
    Friend WithEvents txtDatumB As System.Windows.Forms.TextBox
    Friend WithEvents txtDatumA As System.Windows.Forms.TextBox
    Friend WithEvents txtEigenNaam As System.Windows.Forms.TextBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkArtistVerified As System.Windows.Forms.CheckBox
    Friend WithEvents lstvAlias As System.Windows.Forms.ListView
    Friend WithEvents dgvPeriode As System.Windows.Forms.DataGridView
    Friend WithEvents lstvRollen As System.Windows.Forms.ListView
    Friend WithEvents cbNativeLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents txtCountryA As System.Windows.Forms.TextBox
    Friend WithEvents txtCountryB As System.Windows.Forms.TextBox
    Friend WithEvents txtCityA As System.Windows.Forms.TextBox
    Friend WithEvents txtCityB As System.Windows.Forms.TextBox
    Friend WithEvents txtGenre As System.Windows.Forms.TextBox
    Friend WithEvents lstvwBands As System.Windows.Forms.ListView

    ''' <summary>
    ''' Reads the TBL_501 row for intArtiestID. It uses outer joins to fetch the name, genre,
    ''' language and the A and B country and city names. TBL_107 and TBL_110 are each joined twice
    ''' under aliases, so a missing lookup gives null columns instead of losing the row.
    ''' </summary>
    Public Sub subLocalGetBasicArtistInfo()

        Dim strSQL As String
        Dim qryOutput As New qryOutputDataSet
        Dim objStopwatch As Stopwatch = New Stopwatch()

        objStopwatch.Start()

        strSQL = "SELECT TBL_501.ARTIEST_ID, TBL_501.DATUMA, TBL_501.DATUMB, TBL_501.ORIGINELENAAM, TBL_501.GESLACHT, TBL_501.BANDLID_ID, TBL_501.PERSOON, TBL_501.BIO, TBL_501.GENRE_ID, TBL_501.ROLVERZAMELING_ID, TBL_501.LAND_A_ID, TBL_501.CHECK_1, TBL_501.CHECK_2, TBL_501.CHECK_3, TBL_501.CHECK_4, TBL_501.CHECK_5, TBL_501.LAND_B_ID, TBL_104.GENRE, TBL_501.GENRE_ID, TBL_101.ARTIEST, TBL_501.BAND_DATA_ID, TBL_501.FOTO, TBL_501.STATUS, TBL_501.PLAATS_A_ID, TBL_501.PLAATS_B_ID, TBL_501.TAAL_ID, TBL_108.TAAL, TBL_107.LAND AS LAND_A, TBL_107_1.LAND AS LAND_B, TBL_110.PLAATS AS PLAATS_A, TBL_110_1.PLAATS AS PLAATS_B FROM (TBL_110 RIGHT JOIN ((TBL_107 RIGHT JOIN (TBL_108 RIGHT JOIN ((TBL_501 LEFT JOIN TBL_101 ON TBL_501.ARTIEST_ID = TBL_101.ARTIEST_ID) LEFT JOIN TBL_104 ON TBL_501.GENRE_ID = TBL_104.GENRE_ID) ON TBL_108.TAAL_ID = TBL_501.TAAL_ID) ON TBL_107.LAND_ID = TBL_501.LAND_A_ID) LEFT JOIN TBL_107 AS TBL_107_1 ON TBL_501.LAND_B_ID = TBL_107_1.LAND_ID) ON TBL_110.PLAATS_ID = TBL_501.PLAATS_A_ID) LEFT JOIN TBL_110 AS TBL_110_1 ON TBL_501.PLAATS_B_ID = TBL_110_1.PLAATS_ID WHERE TBL_501.ARTIEST_ID = " & intArtiestID

        qryOutput = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")

        Select Case qryOutput.intReturnvalue
            Case enumReturnValue.OK

                ' The rows are looped, so if more than one row came back, the last one's values
                ' would remain in the fields and controls.
                If qryOutput.dsResults.Tables(0).Rows.Count > 0 Then

                    For Each drwRow As DataRow In qryOutput.dsResults.Tables(0).Rows
                        With drwRow
                            'Tblartiest
                            intArtiestID = drwRow("ARTIEST_ID")

                            'Datum
                            txtDatumA.Text = NZ_str(drwRow("DATUMA"), "")
                            txtDatumB.Text = NZ_str(drwRow("DATUMB"), "")
                            txtEigenNaam.Text = NZ_str(drwRow("ORIGINELENAAM"), "")

                            ' A null GESLACHT counts as False, so the man radio button is checked.
                            blPersoonIsVrouw = NZ_bl(drwRow("GESLACHT"), False)

                            If blPersoonIsVrouw = True Then
                                rbMan.Checked = False
                                rbVrouw.Checked = True
                            Else
                                rbMan.Checked = True
                                rbVrouw.Checked = False
                            End If

                            ' BANDLID_ID links this artist's record to TBL_027 membership rows as
                            ' a band; see funcLocalGetBandsFromDatabase.
                            intBandLidID = NZ_int(drwRow("BANDLID_ID"), Nothing)
                            ' PERSOON, CHECK_1 to CHECK_3 and ARTIEST are converted without a null
                            ' fallback, so these columns must hold a value.
                            blArtiestIsPersoon = drwRow("PERSOON")

                            ' RichTextBox.Rtf throws on text that is not valid RTF, so plain
                            ' biography text goes to Text instead.
                            If IsRTF(NZ_str(drwRow("BIO"), "")) = True Then
                                rtxtArtiestInformatie.Rtf = NZ_str(drwRow("BIO"), "")
                            Else
                                rtxtArtiestInformatie.Text = NZ_str(drwRow("BIO"), "")
                            End If

                            intRolVerzamelingID = NZ_int(drwRow("ROLVERZAMELING_ID"), Nothing)
                            chk1.Checked = drwRow("CHECK_1")
                            chk2.Checked = drwRow("CHECK_2")
                            chk3.Checked = drwRow("CHECK_3")
                            ' The name is kept three ways: the visible Text, the Tag, and
                            ' strArtistNameOld.
                            txtArtiest.Text = drwRow("ARTIEST")
                            strArtistNameOld = txtArtiest.Text
                            txtArtiest.Tag = drwRow("ARTIEST")

                            intBandDataID = NZ_int(drwRow("BAND_DATA_ID"), Nothing)

                            'Foto
                            strFotoPad = NZ_str(drwRow("FOTO"), "")

                            'Status
                            If NZ_str(drwRow("STATUS"), "GECONTROLEERD") = "NIET_GECONTROLEERD" Then
                                chkArtistVerified.Checked = False
                            Else
                                chkArtistVerified.Checked = True
                            End If

                            'Taal
                            intNativeLanguageID = NZ_int(drwRow("TAAL_ID"), Nothing)
                            cbNativeLanguage.Text = NZ_str(drwRow("TAAL"), "")
                            ' Tag keeps the loaded language text, like the location and genre tags
                            ' set after the Select.
                            cbNativeLanguage.Tag = cbNativeLanguage.Text

                            'Land van afkomst
                            intCountry_A_ID = NZ_int(drwRow("LAND_A_ID"), 0)
                            txtCountryA.Text = NZ_str(drwRow("LAND_A"), "")

                            'Land van vestiging
                            intCountry_B_ID = NZ_int(drwRow("LAND_B_ID"), 0)
                            txtCountryB.Text = NZ_str(drwRow("LAND_B"), "")

                            'Stad van afkomst
                            intCity_A_ID = NZ_int(drwRow("PLAATS_A_ID"), 0)
                            txtCityA.Text = NZ_str(drwRow("PLAATS_A"), "")

                            'Stad van vestiging
                            intCity_B_ID = NZ_int(drwRow("PLAATS_B_ID"), 0)
                            txtCityB.Text = NZ_str(drwRow("PLAATS_B"), "")

                            'Genre
                            intGenreID = NZ_int(drwRow("GENRE_ID"), 0)
                            txtGenre.Text = NZ_str(drwRow("GENRE"), "")

                        End With
                    Next
                End If

                qryOutput.dsResults.Dispose()


            ' The flag is set, and the form's fields keep whatever values they held before this
            ' call.
            Case enumReturnValue.DATABASE_CONNECTION_LOST
                blDatabaseConnectionLost = True
            ' No rows: nothing is changed, and the code falls through to the Tag assignments
            ' below.
            Case enumReturnValue.NO_RESULTS

        End Select

        'Bewaar de originele waarden in de tag property van alle combo- en textboxen (altijd nadat data is gevuld)
        txtCountryA.Tag = txtCountryA.Text
        txtCountryB.Tag = txtCountryB.Text
        txtCityA.Tag = txtCityA.Text
        txtCityB.Tag = txtCityB.Text
        txtGenre.Tag = txtGenre.Text

        objStopwatch.Stop()

        WriteToLog("", "Frm_325.subLocalGetBasicArtistInfo", objStopwatch.ElapsedMilliseconds, "Subroutine executed for ARTIST_ID = " & intArtiestID & ".", False)


    End Sub


    ''' <summary>
    ''' Returns the TBL_101 rows whose ALIAS_ARTIEST_ID is the given artist and whose IS_ALIAS is
    ''' TRUE, sorted by name. Each is marked NotModified as a baseline for later edits.
    ''' </summary>
    Public Function funcLocalGetAliasFromDatabase(ByVal _ArtistID As Integer) As List(Of classArtistAlias)

        Dim strSQL As String
        Dim lstCollectionResults As New List(Of classArtistAlias)
        Dim objStopwatch As Stopwatch = New Stopwatch()
        Dim dsqData As New qryOutputDataSet

        objStopwatch.Start()


        ' The alias list view is cleared here, not in subLocalAddAliasToListview, which only
        ' appends. Running that sub again without calling this function first would duplicate
        ' rows.
        lstvAlias.Items.Clear()

        strSQL = "SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST, IS_ALIAS FROM TBL_101 WHERE TBL_101.ALIAS_ARTIEST_ID = " & _ArtistID & " AND TBL_101.IS_ALIAS = TRUE ORDER BY TBL_101.ARTIEST;"
        dsqData = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")

        Select Case dsqData.intReturnvalue
            Case enumReturnValue.OK
                If dsqData.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each dtrRow As DataRow In dsqData.dsResults.Tables(0).Rows
                        Dim objArtistAlias As New classArtistAlias

                        objArtistAlias.ArtistAliasID = dtrRow("ARTIEST_ID")
                        objArtistAlias.ArtistAliasName = dtrRow("ARTIEST")
                        ' NotModified marks the item as matching the database, so later edits can
                        ' be told apart by their DatabaseAction.
                        objArtistAlias.DatabaseAction = enumDatabaseAction.NotModified

                        lstCollectionResults.Add(objArtistAlias)
                    Next
                End If
                dsqData.dsResults.Dispose()

            Case enumReturnValue.DATABASE_CONNECTION_LOST
                blDatabaseConnectionLost = True

            Case enumReturnValue.NO_RESULTS

        End Select

        objStopwatch.Stop()

        WriteToLog("", "Frm_325.subLocalGetAlias", objStopwatch.ElapsedMilliseconds, "Count of aliases for artist " & _ArtistID & ": " & lstCollectionResults.Count, False)

        Return lstCollectionResults

    End Function

    ''' <summary>
    ''' Appends one grid row per element of lstCollectionOfPeriodes. The first column is a 1-based
    ''' sequence number and the row Tag holds the PeriodeID. The grid is not cleared first, so
    ''' calling this twice shows each period twice.
    ''' </summary>
    Public Sub subLocalAddPeriodeToDataGridView()

        ' An Int16 counter, so more than 32767 periods would overflow it.
        Dim i As Int16 = 1

        Dim objStopwatch As Stopwatch = New Stopwatch()

        objStopwatch.Start()

        For Each element As classPeriode In lstCollectionOfPeriodes

            Dim dgRow As New DataGridViewRow
            ' CreateCells builds cells from the grid's own columns, so SetValues fills the first
            ' three columns in order.
            dgRow.CreateCells(dgvPeriode)

            dgRow.Tag = element.PeriodeID
            ' Example: the second period, with DateA "1990" and DateB "1995", becomes the cells
            ' "2", "1990", "1995".
            dgRow.SetValues(New String() {CStr(i), element.DateA, element.DateB})

            dgvPeriode.Rows.Add(dgRow)

            i = i + 1

        Next

        objStopwatch.Stop()

        WriteToLog("", "Frm_325.subLocalAddPeriodeToDataGridView", objStopwatch.ElapsedMilliseconds, "Count of periodes added to dgvPeriode: " & lstCollectionOfPeriodes.Count & ".", False)

    End Sub

    ''' <summary>
    ''' Appends the aliases from lstCollectionOfAliases with each alias ID in Tag. Rows alternate
    ''' colours starting with clrUnEvenRow.
    ''' </summary>
    Public Sub subLocalAddAliasToListview()

        Dim objStopwatch As Stopwatch = New Stopwatch()
        Dim blAlternatingColor As Boolean = True

        objStopwatch.Start()

        ' The flag starts True, so rows 1, 3, 5 get clrUnEvenRow and rows 2, 4 get clrEvenRow.
        For Each element As classArtistAlias In lstCollectionOfAliases

            Dim objItem As New ListViewItem

            objItem.Tag = element.ArtistAliasID
            objItem.Text = element.ArtistAliasName

            If blAlternatingColor = True Then
                objItem.BackColor = clrUnEvenRow
            Else
                objItem.BackColor = clrEvenRow
            End If

            lstvAlias.Items.Add(objItem)
            objItem = Nothing

            blAlternatingColor = Not blAlternatingColor

        Next


        objStopwatch.Stop()

        WriteToLog("", "Frm_325.subLocalAddAliasToListview", objStopwatch.ElapsedMilliseconds, "Count of roles added to lstvAlias: " & lstCollectionOfAliases.Count & ".", False)

    End Sub

    ''' <summary>
    ''' Replaces the contents of lstvRollen with lstCollectionOfRoles, putting each role ID in Tag
    ''' and alternating colours as the alias list does.
    ''' </summary>
    Public Sub subLocalAddRolesToListview()

        Dim objStopwatch As Stopwatch = New Stopwatch()
        Dim blAlternatingColor As Boolean = True

        objStopwatch.Start()

        lstvRollen.Items.Clear()

        For Each element As classRoleCollectionItem In lstCollectionOfRoles

            Dim objItem As New ListViewItem
            objItem.Text = element.Role
            objItem.Tag = element.RoleID

            If blAlternatingColor = True Then
                objItem.BackColor = clrUnEvenRow
            Else
                objItem.BackColor = clrEvenRow
            End If

            lstvRollen.Items.Add(objItem)

            blAlternatingColor = Not blAlternatingColor

        Next

        objStopwatch.Stop()

        WriteToLog("", "Frm_325.subLocalAddRolesToListview", objStopwatch.ElapsedMilliseconds, "Count of roles added to lstvRollen: " & lstCollectionOfRoles.Count & ".", False)


    End Sub


    ''' <summary>
    ''' Finds the bands the artist belongs to. It takes the TBL_027 rows whose LID_ID is any TBL_101
    ''' entry with ALIAS_ARTIEST_ID equal to the artist. It joins TBL_501 on BANDLID_ID = BAND_ID to
    ''' reach the band's artist record and name, and joins TBL_101 again as TBL_101_1 for the name
    ''' used as member.
    ''' </summary>
    Public Function funcLocalGetBandsFromDatabase(ByVal _ArtistID As Integer) As List(Of classBandCollectionItem)

        Dim strSQL As String
        Dim dsqData As New qryOutputDataSet
        Dim objStopwatch As Stopwatch = New Stopwatch()
        Dim lstCollectionResults As New List(Of classBandCollectionItem)

        objStopwatch.Start()

        strSQL = "SELECT TBL_027.LID_ID, TBL_027.JAAR_START, TBL_027.JAAR_EINDE, TBL_027.BANDLID_ROLVERZAMELING_ID, TBL_027.BAND_ID, TBL_101.ARTIEST, TBL_101.ARTIEST_ID, TBL_101_1.ARTIEST AS LID, TBL_501.BANDLID_ID FROM ((TBL_101 INNER JOIN TBL_501 ON TBL_101.ARTIEST_ID = TBL_501.ARTIEST_ID) INNER JOIN TBL_027 ON TBL_501.BANDLID_ID = TBL_027.BAND_ID) INNER JOIN TBL_101 AS TBL_101_1 ON TBL_027.LID_ID = TBL_101_1.ARTIEST_ID WHERE TBL_027.LID_ID In (SELECT TBL_101.ARTIEST_ID FROM TBL_101 WHERE TBL_101.ALIAS_ARTIEST_ID = " & _ArtistID & ") ORDER BY TBL_101.ARTIEST"
        dsqData = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")

        Select Case dsqData.intReturnvalue
            Case enumReturnValue.OK
                If dsqData.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each dtrRow As DataRow In dsqData.dsResults.Tables(0).Rows

                        Dim objBandCollectionItem As New classBandCollectionItem

                        ' BandID is the band's ARTIEST_ID, while BandLidID is its BANDLID_ID, the
                        ' key used in TBL_027.
                        objBandCollectionItem.BandID = dtrRow("ARTIEST_ID")
                        objBandCollectionItem.BandName = dtrRow("ARTIEST")
                        objBandCollectionItem.BandLidID = dtrRow("BANDLID_ID")
                        objBandCollectionItem.BandMemberID = dtrRow("LID_ID")
                        objBandCollectionItem.BandMemberName = dtrRow("LID")

                        ' A membership under the artist's own ID counts as direct. A membership
                        ' under any other matched ID counts as one held through an alias, and that
                        ' later adds the alias name to the row text.
                        If dtrRow("LID_ID") = _ArtistID Then
                            objBandCollectionItem.BandMemberIsAlias = False
                        Else
                            objBandCollectionItem.BandMemberIsAlias = True
                        End If

                        objBandCollectionItem.YearA = NZ_str(dtrRow.Item("JAAR_START"), "")
                        objBandCollectionItem.YearB = NZ_str(dtrRow.Item("JAAR_EINDE"), "")
                        objBandCollectionItem.RoleCollectionID = NZ_int(dtrRow.Item("BANDLID_ROLVERZAMELING_ID"), 0)
                        ' Each row triggers a separate funcGetRoleCollection call with kind
                        ' "BANDMEMBER". A null role collection ID is passed as 0.
                        objBandCollectionItem.BandRoleCollection = funcGetRoleCollection(NZ_int(dtrRow.Item("BANDLID_ROLVERZAMELING_ID"), 0), "BANDMEMBER")
                        objBandCollectionItem.DatabaseAction = enumDatabaseAction.NotModified

                        lstCollectionResults.Add(objBandCollectionItem)

                    Next
                End If

                dsqData.dsResults.Dispose()

            Case enumReturnValue.DATABASE_CONNECTION_LOST
                blDatabaseConnectionLost = True
            Case enumReturnValue.NO_RESULTS

        End Select

        objStopwatch.Stop()

        WriteToLog("", "Frm_325.funcLocalGetBandFromDatabase", objStopwatch.ElapsedMilliseconds, "Count of bands for artist " & _ArtistID & ": " & lstCollectionResults.Count, False)

        Return lstCollectionResults

    End Function

    ''' <summary>
    ''' The reverse of the band lookup. Given a band's ARTIEST_ID (TBL_501_1), it finds the TBL_027
    ''' rows whose BAND_ID is that band's BANDLID_ID. It resolves each member's TBL_101 name and
    ''' joins TBL_501 through ALIAS_ARTIEST_ID. Inner joins mean a member whose ALIAS_ARTIEST_ID has
    ''' no TBL_501 row is left out.
    ''' </summary>
    Public Function funcLocalGetBandMembersFromDatabase(ByVal _ArtistID As Integer) As List(Of classBandMemberCollectionItem)

        Dim strSQL As String
        Dim dsqData As New qryOutputDataSet
        Dim objStopwatch As Stopwatch = New Stopwatch()
        Dim lstCollectionResults As New List(Of classBandMemberCollectionItem)

        objStopwatch.Start()

        strSQL = "SELECT TBL_501_1.ARTIEST_ID, TBL_027.LID_ID, TBL_101.ALIAS_ARTIEST_ID, TBL_027.BANDLID_ROLVERZAMELING_ID, TBL_027.JAAR_START, TBL_027.JAAR_EINDE, TBL_101.ARTIEST, TBL_501.PERSOON FROM TBL_501 AS TBL_501_1 INNER JOIN ((TBL_101 INNER JOIN TBL_501 ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID) INNER JOIN TBL_027 ON TBL_101.ARTIEST_ID = TBL_027.LID_ID) ON TBL_501_1.BANDLID_ID = TBL_027.BAND_ID WHERE TBL_501_1.ARTIEST_ID = " & _ArtistID & " ORDER BY TBL_101.ARTIEST;"
        dsqData = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")

        Select Case dsqData.intReturnvalue
            Case enumReturnValue.OK

                If dsqData.dsResults.Tables(0).Rows.Count > 0 Then

                    For Each dtrRow As DataRow In dsqData.dsResults.Tables(0).Rows

                        Dim objBandMemberCollectionItem As New classBandMemberCollectionItem

                        objBandMemberCollectionItem.BandMemberID = dtrRow("LID_ID")
                        ' ALIAS_ARTIEST_ID is the artist that the member's name entry points to,
                        ' which may differ from LID_ID when the member played under an alias.
                        objBandMemberCollectionItem.BandMemberAliasID = dtrRow("ALIAS_ARTIEST_ID")
                        objBandMemberCollectionItem.BandMemberName = dtrRow("ARTIEST")
                        objBandMemberCollectionItem.YearA = NZ_str(dtrRow.Item("JAAR_START"), "")
                        objBandMemberCollectionItem.YearB = NZ_str(dtrRow.Item("JAAR_EINDE"), "")
                        objBandMemberCollectionItem.RoleCollectionID = NZ_int(dtrRow.Item("BANDLID_ROLVERZAMELING_ID"), 0)
                        ' Roles are fetched per member row, as in the band lookup, with 0 passed
                        ' when the collection ID is null.
                        objBandMemberCollectionItem.RoleCollection = funcGetRoleCollection(NZ_int(dtrRow.Item("BANDLID_ROLVERZAMELING_ID"), 0), "BANDMEMBER")
                        objBandMemberCollectionItem.DatabaseAction = enumDatabaseAction.NotModified

                        lstCollectionResults.Add(objBandMemberCollectionItem)

                    Next
                End If

                dsqData.dsResults.Dispose()

            Case enumReturnValue.DATABASE_CONNECTION_LOST
                blDatabaseConnectionLost = True
            Case enumReturnValue.NO_RESULTS

        End Select

        objStopwatch.Stop()

        WriteToLog("", "Frm_325.funcLocalGetBandMemberFromDatabase", objStopwatch.ElapsedMilliseconds, "Count of bandmembers for artist " & _ArtistID & ": " & lstCollectionResults.Count, False)

        Return lstCollectionResults

    End Function

    ''' <summary>
    ''' Appends one row per band: the name, a comma-separated role list and a year range. It does
    ''' not clear lstvwBands, and _List must not be Nothing because Count is read first.
    ''' </summary>
    Public Sub subLocalAddBandsToListview(ByVal _List As List(Of classBandCollectionItem))

        Dim objStopwatch As Stopwatch = New Stopwatch()
        ' The flag starts False and the branch below is reversed, so the first row still gets
        ' clrUnEvenRow, as in the other list views.
        Dim blAlternatingColor As Boolean = False

        objStopwatch.Start()

        'Geef de list items kleur
        If _List.Count > 0 Then
            For Each element As classBandCollectionItem In _List

                Dim lvwRow As New cstmListviewItemBand
                Dim strTemp1 As String = ""
                Dim strTemp2 As String = ""

                lvwRow.BandID = element.BandID
                ' Example: band "X" joined under alias "Y" shows as "X (Y)"; a direct membership
                ' shows just "X".
                If element.BandMemberIsAlias = False Then lvwRow.Text = element.BandName Else lvwRow.Text = element.BandName & " (" & element.BandMemberName & ")"

                If element.BandRoleCollection.Count > 0 Then
                    For Each item2 As classRoleCollectionItem In element.BandRoleCollection
                        ' Example: roles "Zang" and "Gitaar" build "Zang, Gitaar, ", and the Mid
                        ' call then drops the last two characters to give "Zang, Gitaar".
                        strTemp1 = strTemp1 & item2.Role & ", "
                    Next
                    strTemp1 = Mid(strTemp1, 1, strTemp1.Length - 2) 'Strip last comma.
                End If

                lvwRow.SubItems.Add(strTemp1)

                ' YearA and YearB must not be Nothing, because Length is read. The fetch functions
                ' pass "" as the NZ_str fallback. Example: "1990" and "1995" give "1990 t/m 1995";
                ' only "1990" gives "1990 t/m ..."; only "1995" gives "... t/m 1995"; both empty
                ' give "".
                If element.YearA.Length > 0 And element.YearB.Length > 0 Then
                    strTemp2 = element.YearA & " t/m " & element.YearB
                ElseIf element.YearA.Length > 0 And element.YearB.Length = 0 Then
                    strTemp2 = element.YearA & " t/m ..."
                ElseIf element.YearA.Length = 0 And element.YearB.Length > 0 Then
                    strTemp2 = "... t/m " & element.YearB
                ElseIf element.YearA.Length = 0 And element.YearB.Length = 0 Then
                    strTemp2 = ""
                End If

                lvwRow.SubItems.Add(strTemp2)

                If blAlternatingColor = True Then lvwRow.BackColor = clrEvenRow Else lvwRow.BackColor = clrUnEvenRow
                lstvwBands.Items.Add(lvwRow)

                blAlternatingColor = Not blAlternatingColor

            Next
        End If

        objStopwatch.Stop()

        WriteToLog("", "Frm_325.subLocalAddBandsToListview", objStopwatch.ElapsedMilliseconds, "Count of bands added to lstvwBands: " & _List.Count & ".", False)

    End Sub

End Class
