' Maintains an artist record in the artist form. The constructor creates the working lists and
' flags, then fills autocomplete sources for country, city, genre and language from lookup tables.
' Two routines write pending alias changes to TBL_101, driven by each alias's DatabaseAction.
' subLocalAdjustLayOutTabControl sets the blContains flags and tab captions, and
' TabControl1_DrawItem reads the same flags when it paints, so the flags must be refreshed before
' a repaint for the tabs to reflect current data. The remaining handlers switch the artist between
' person and band and open the album form for a node in the discography tree.
Imports MuziekDatabase.ARMSoft.Controls.FlexibleTreeView
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_325
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All list fields and counters are assigned before InitializeComponent, so every collection
    ''' exists, even if empty, before any control is created. The pairs of working and Initial lists
    ''' for roles, band members, bands and credits all start empty here.
    ''' </summary>
    Public Sub New()
        ' A new artist starts as a person. btnChangeArtiestType_Click flips this flag and adds or
        ' removes the Bandleden tab to match.
        blArtiestIsPersoon = True
        lstComboBoxItemLanguage = New List(Of classComboBoxItemLanguage)
        lstComboBoxItemCountry_A = New List(Of classComboBoxItemCountry)
        lstComboBoxItemCountry_B = New List(Of classComboBoxItemCountry)
        lstComboBoxItemCity_A = New List(Of classComboBoxItemCity)
        lstComboBoxItemCity_B = New List(Of classComboBoxItemCity)
        lstComboBoxItemGenre = New List(Of classComboBoxItemGenre)
        lstImage = New List(Of String)
        lstCollectionOfAliases = New List(Of classArtistAlias)
        lstCollectionOfRoles = New List(Of classRoleCollectionItem)
        lstInitialCollectionOfRoles = New List(Of classRoleCollectionItem)
        lstCollectionOfBandMembers = New List(Of classBandMemberCollectionItem)
        lstInitialCollectionOfBandMembers = New List(Of classBandMemberCollectionItem)
        lstCollectionOfBands = New List(Of classBandCollectionItem)
        lstInitialCollectionOfBands = New List(Of classBandCollectionItem)
        lstCollectionOfAlbumCredits = New List(Of classAlbumOrTrackCredit)
        lstInitialCollectionOfAlbumCredits = New List(Of classAlbumOrTrackCredit)
        lstCollectionOfTrackCredits = New List(Of classAlbumOrTrackCredit)
        lstInitialCollectionOfTrackCredits = New List(Of classAlbumOrTrackCredit)
        lstCollectionOfPeriodes = New List(Of classPeriode)
        swFormLoad = New Stopwatch
        blArtistNameHasChanged = False
        ' The Discogs paging state starts at page 1 of 1, with no items fetched yet and the first
        ' list item selected.
        intDiscogsDataCountOfDiscogsPages = 1
        intDiscogsDataCurrentDiscogsPage = 1
        intDiscogsDataCountOfDiscogsItemsSoFar = 0
        intDiscogsDataSelectedListviewItemIndex = 0
        intMediumTypeCounter = 4

        InitializeComponent()

        ' swFormLoad has not been started yet, so this entry always logs an elapsed time of 0.
        ' Timing of the load begins on the next line.
        Call WriteToLog("", "Frm_325.Load", CInt(swFormLoad.ElapsedMilliseconds), "Start form load.", False)
        swFormLoad.Start()

        Me.Width = 600
        Me.Height = 600

        Dim strQuery As String

        ' Country and city each have an A and a B text box. Every box gets its own autocomplete
        ' source from the same ordered query instead of sharing one list.
        strQuery = "SELECT TBL_107.LAND FROM TBL_107 ORDER BY TBL_107.LAND;"
        Call subPopulateTextBoxAutoCompleteSource(txtCountryA, strQuery)
        strQuery = "SELECT TBL_107.LAND FROM TBL_107 ORDER BY TBL_107.LAND;"
        Call subPopulateTextBoxAutoCompleteSource(txtCountryB, strQuery)
        strQuery = "SELECT TBL_104.GENRE FROM TBL_104 ORDER BY TBL_104.GENRE;"
        Call subPopulateTextBoxAutoCompleteSource(txtGenre, strQuery)
        strQuery = "SELECT TBL_108.TAAL FROM TBL_108 ORDER BY TBL_108.TAAL;"
        ' Native language is a ComboBox rather than a TextBox, so it uses the ComboBox variant of
        ' the populate routine.
        Call subPopulateComboBoxAutoCompleteSource(cbNativeLanguage, strQuery)
        strQuery = "SELECT TBL_110.PLAATS FROM TBL_110 ORDER BY TBL_110.PLAATS;"
        Call subPopulateTextBoxAutoCompleteSource(txtCityA, strQuery)
        strQuery = "SELECT TBL_110.PLAATS FROM TBL_110 ORDER BY TBL_110.PLAATS;"
        Call subPopulateTextBoxAutoCompleteSource(txtCityB, strQuery)

    End Sub

    ''' <summary>
    ''' Writes aliases marked Created as new TBL_101 rows, then applies the new names of aliases
    ''' marked Updated. An alias is stored as an ordinary TBL_101 row with IS_ALIAS TRUE and
    ''' ALIAS_ARTIEST_ID set to intArtiestID. Each new ID is written back into Alias_x.ArtistAliasID
    ''' so that later code can address that row. For a server type other than MDB or MySQL, no rows
    ''' are inserted and no IDs are assigned.
    ''' </summary>
    Public Sub subLocalAliasCreateOrUpdate()

        Dim intCreatedAliasCounter As Short

        Dim strQuery As String

        Dim lngNewNumber As Integer
        Dim strValueClause As String

        Dim sw1 As New Stopwatch
        sw1.Start()
        'Create new aliases
        If lstCollectionOfAliases.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created).Count > 0 Then
            ' IDs continue from the current highest ARTIEST_ID. For example, if the maximum is
            ' 120, two new aliases get 121 and 122, and the counter ends at 2.
            If pub_DB_Server_Type = "MDB" Then
                lngNewNumber = GetMax("ARTIEST_ID", "TBL_101", "") + 1
                ' Cycle through the collection of Aliases
                For Each Alias_x As classArtistAlias In lstCollectionOfAliases.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created)
                    Alias_x.ArtistAliasID = lngNewNumber
                    'Create new record for alias
                    strQuery = "INSERT INTO TBL_101 " & _
                               "( ARTIEST_ID, ARTIEST, IS_ALIAS, ALIAS_ARTIEST_ID ) VALUES " & _
                               "(" & lngNewNumber & ", """ & Replace(Alias_x.ArtistAliasName, """", """""") & """, TRUE, " & intArtiestID & " );"
                    Call qryRunSQL(strQuery, pub_DB_Server_Type, "Not specified")
                    lngNewNumber = lngNewNumber + 1
                    intCreatedAliasCounter = intCreatedAliasCounter + 1S
                Next Alias_x
            ElseIf pub_DB_Server_Type = "MySQL" Then
                ' The MySQL path builds a single multi-row INSERT. Each alias adds one "( id,
                ' "name", TRUE, artistId ), " tuple to strValueClause.
                strValueClause = ""

                ' For MySQL we need to do it with a multiple insert statement. 
                ' Therefore the code differs from the MDB part 
                lngNewNumber = GetMax("ARTIEST_ID", "TBL_101", "") + 1
                ' Cycle through the collection of Aliases
                For Each Alias_x As classArtistAlias In lstCollectionOfAliases.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created)
                    Alias_x.ArtistAliasID = lngNewNumber
                    ' Fill in values
                    strValueClause = strValueClause & _
                                "( " & lngNewNumber & ", """ & Replace(Alias_x.ArtistAliasName, """", """""") & """, TRUE, " & intArtiestID & " ), "
                    lngNewNumber = lngNewNumber + 1
                    intCreatedAliasCounter = intCreatedAliasCounter + 1S

                Next Alias_x
                'Strip off last comma and space
                strValueClause = Strings.Left(strValueClause, strValueClause.Length - 2)
                'Create new records for alias after all
                strQuery = "INSERT INTO TBL_101 " & _
                           "( ARTIEST_ID, ARTIEST, IS_ALIAS, ALIAS_ARTIEST_ID ) VALUES " & _
                           strValueClause & ";"
                Call qryRunSQL(strQuery, pub_DB_Server_Type, "Not specified")
            End If
        End If

        'Update Aliases
        If lstCollectionOfAliases.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Updated).Count > 0 Then
            For Each Alias_x As classArtistAlias In lstCollectionOfAliases.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Updated)
                strQuery = "UPDATE TBL_101 " & _
                            "SET TBL_101.ARTIEST = """ & Replace(Alias_x.ArtistAliasNameNew, """", """""") & """ " & _
                            "WHERE TBL_101.ARTIEST_ID = " & Alias_x.ArtistAliasID
                Call qryRunSQL(strQuery, pub_DB_Server_Type, "Not specified")
            Next Alias_x
        End If

        sw1.Stop()
        ' The log uses the label subLocalWriteAliasCreateOrUpdate, which differs from the method
        ' name, so search the log by that label. The count covers only inserted aliases, not
        ' updated ones.
        Call WriteToLog("", "Frm_325.subLocalWriteAliasCreateOrUpdate", CInt(sw1.ElapsedMilliseconds), "Count of aliases created: " & intCreatedAliasCounter & ".", False)

    End Sub

    ''' <summary>
    ''' Deletes every alias marked Deleted with one DELETE statement that uses an IN list of their
    ''' IDs. The count is computed once and reused for the log message.
    ''' </summary>
    Public Sub subLocalAliasDelete()

        Dim strQuery As String
        Dim strWhereClause As String = ""

        Dim sw1 As New Stopwatch
        sw1.Start()

        'Delete aliases if any
        Dim intDeletedAliasCounter = CShort(lstCollectionOfAliases.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted).Count)
        ' The guard matters because an empty strWhereClause would make Strings.Left receive length
        ' -2, which raises an exception. For example, IDs 7 and 9 build "7, 9, ", which is trimmed
        ' to "7, 9" and gives WHERE TBL_101.ARTIEST_ID IN ( 7, 9 ).
        If intDeletedAliasCounter > 0 Then
            For Each Alias_x As classArtistAlias In lstCollectionOfAliases.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted)
                strWhereClause = strWhereClause & Alias_x.ArtistAliasID & ", "
            Next Alias_x
            strWhereClause = Strings.Left(strWhereClause, strWhereClause.Length - 2)
            strQuery = "DELETE TBL_101.* " & _
                        "FROM TBL_101 " & _
                        "WHERE TBL_101.ARTIEST_ID IN " & _
                        "( " & strWhereClause & " );"
            Call qryRunSQL(strQuery, pub_DB_Server_Type, "Not specified")
        End If

        sw1.Stop()
        Call WriteToLog("", "Frm_325.subLocalWriteAliasDelete", CInt(sw1.ElapsedMilliseconds), "Count of aliases deleted: " & intDeletedAliasCounter & ".", False)

    End Sub

    ''' <summary>
    ''' Asks for confirmation in Dutch, then switches the artist type. A band cannot be female, so
    ''' the female flag is cleared and rbMan is checked. The Bandleden tab is inserted at index 2
    ''' for a band and removed for a person. The layout is then rebuilt and focus returns to the
    ''' artist name.
    ''' </summary>
    Private Sub btnChangeArtiestType_Click(sender As Object, e As EventArgs) Handles btnChangeArtiestType.Click

        Dim strQuestion As String = ""

        ' A Boolean has only these two values, so strQuestion is always set before the message box
        ' is shown.
        If blArtiestIsPersoon = True Then
            strQuestion = "Wil je het type artiest wijzigen van persoon naar band?"
        ElseIf blArtiestIsPersoon = False Then
            strQuestion = "Wil je het type artiest wijzigen van band naar persoon?"
        End If

        If CustomMessagebox(strFormTitle, Me, strQuestion, enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
            If blArtiestIsPersoon = True Then
                blArtiestIsPersoon = False
                blPersoonIsVrouw = False
                rbMan.Checked = True
                TabControl1.TabPages.Insert(2, tpgBandleden)
            ElseIf blArtiestIsPersoon = False Then
                blArtiestIsPersoon = True
                TabControl1.Controls.Remove(tpgBandleden)
            End If
            TabControl1.Refresh()
            subLocalModifyLayout(False)
            subLocalFormResized()
            txtArtiest.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Recomputes every blContains flag from the current control contents on each call, whatever
    ''' the selector. It then relabels either all tabs ("ALL") or only the tab whose Name is passed.
    ''' A tab with content gets a leading space and two trailing spaces, which widens it for the
    ''' bold, underlined caption that TabControl1_DrawItem draws for the same flag.
    ''' </summary>
    Public Sub subLocalAdjustLayOutTabControl(strInputSelector As String)

        If rtxtArtiestInformatie.TextLength > 0 Then
            blContainsBiography = True
        Else
            blContainsBiography = False
        End If

        If lstvwAlbumCredits.Items.Count > 0 Then
            blContainsAlbumCredits = True
        Else
            blContainsAlbumCredits = False
        End If

        If lstvwTrackCredits.Items.Count > 0 Then
            blContainsTrackCredits = True
        Else
            blContainsTrackCredits = False
        End If

        If lstvwBands.Items.Count > 0 Then
            blContainsBands = True
        Else
            blContainsBands = False
        End If

        If lstvwBandMembers.Items.Count > 0 Then
            blContainsBandLeden = True
        Else
            blContainsBandLeden = False
        End If

        If trvwDiscography.Nodes.Count > 0 Then
            blContainsDiscography = True
        Else
            blContainsDiscography = False
        End If

        ' Details counts as filled when the roles list or the alias list has items, or when any of
        ' chk1, chk2 or chk3 is checked. The first true condition decides.
        If lstvRollen.Items.Count > 0 Then
            blContainsDetails = True
        ElseIf lstvAlias.Items.Count > 0 Then
            blContainsDetails = True
        ElseIf chk1.Checked Then
            blContainsDetails = True
        ElseIf chk2.Checked Then
            blContainsDetails = True
        ElseIf chk3.Checked Then
            blContainsDetails = True
        Else
            blContainsDetails = False
        End If

        ' VB's Select Case accepts non-constant cases, so each tab page's Name is compared in
        ' order after "ALL". A selector that matches nothing relabels no tab, but the flags above
        ' are still updated.
        Select Case strInputSelector
            Case "ALL"
                If blContainsDetails Then
                    tpgDetails.Text = " Details  "
                Else
                    tpgDetails.Text = "Details"
                End If
                If blContainsBiography Then
                    tpgBiografie.Text = " Biografie  "
                Else
                    tpgBiografie.Text = "Biografie"
                End If
                If blContainsAlbumCredits Then
                    tpgAlbumCredits.Text = " Albumcredits  "
                Else
                    tpgAlbumCredits.Text = "Albumcredits"
                End If
                If blContainsTrackCredits Then
                    tpgTrackCredits.Text = " Trackcredits  "
                Else
                    tpgTrackCredits.Text = "Trackcredits"
                End If
                If blContainsBands Then
                    tpgBands.Text = " Bands  "
                Else
                    tpgBands.Text = "Bands"
                End If
                If blContainsBandLeden Then
                    tpgBandleden.Text = " Bandleden  "
                Else
                    tpgBandleden.Text = "Bandleden"
                End If
                If blContainsDiscography Then
                    tpgDiscografie.Text = " Discografie  "
                Else
                    tpgDiscografie.Text = "Discografie"
                End If
            Case tpgDetails.Name
                If blContainsDetails Then
                    tpgDetails.Text = " Details  "
                Else
                    tpgDetails.Text = "Details"
                End If
            Case tpgDiscografie.Name
                If blContainsDiscography Then
                    tpgDiscografie.Text = " Discografie  "
                Else
                    tpgDiscografie.Text = "Discografie"
                End If
            Case tpgTrackCredits.Name
                If blContainsTrackCredits Then
                    tpgTrackCredits.Text = " Trackcredits  "
                Else
                    tpgTrackCredits.Text = "Trackcredits"
                End If
            Case tpgAlbumCredits.Name
                If blContainsAlbumCredits Then
                    tpgAlbumCredits.Text = " Albumcredits  "
                Else
                    tpgAlbumCredits.Text = "Albumcredits"
                End If
            Case tpgBandleden.Name
                If blContainsBandLeden Then
                    tpgBandleden.Text = " Bandleden  "
                Else
                    tpgBandleden.Text = "Bandleden"
                End If
            Case tpgBands.Name
                If blContainsBands Then
                    tpgBands.Text = " Bands  "
                Else
                    tpgBands.Text = "Bands"
                End If
            Case tpgBiografie.Name
                If blContainsBiography Then
                    tpgBiografie.Text = " Biografie  "
                Else
                    tpgBiografie.Text = "Biografie"
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Paints each tab header itself. WinForms raises this event only when the tab control uses an
    ''' owner-draw DrawMode. The selected tab is filled pale green and the others are left
    ''' transparent. The caption is bold and underlined when that tab's blContains flag is set and
    ''' regular otherwise.
    ''' </summary>
    Private Sub TabControl1_DrawItem(sender As Object, e As DrawItemEventArgs) Handles TabControl1.DrawItem

        Dim g As Graphics = e.Graphics
        Dim fntTab As Font
        Dim tpgCurrent As TabPage
        Dim rctTab As Rectangle
        Dim sfTab As New StringFormat
        Dim brushSelected As New SolidBrush(Color.PaleGreen)
        Dim brushBackground As New SolidBrush(Color.Transparent)
        Dim brushText As New SolidBrush(Color.Black)

        ' Skips drawing when the index is past the last page. The number of pages changes when the
        ' Bandleden tab is added or removed.
        If Not e.Index > TabControl1.TabPages.Count - 1 Then
            tpgCurrent = TabControl1.TabPages(e.Index)
            rctTab = TabControl1.GetTabRect(e.Index)
            sfTab.Alignment = StringAlignment.Center
            sfTab.LineAlignment = StringAlignment.Center

            ' Pages are matched by their Name string, so a page whose Name is not listed here gets
            ' no background or text drawn.
            Select Case tpgCurrent.Name
                Case "tpgBiografie"
                    ' DrawItemState is a bit set, so the Selected bit is masked out and tested for
                    ' being non-zero.
                    If (e.State And DrawItemState.Selected) <> DrawItemState.None Then
                        e.Graphics.FillRectangle(brushSelected, rctTab)
                    Else
                        e.Graphics.FillRectangle(brushBackground, rctTab)
                    End If
                    If blContainsBiography Then
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    Else
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    End If
                Case "tpgBands"
                    If (e.State And DrawItemState.Selected) <> DrawItemState.None Then
                        e.Graphics.FillRectangle(brushSelected, rctTab)
                    Else
                        e.Graphics.FillRectangle(brushBackground, rctTab)
                    End If
                    If blContainsBands Then
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    Else
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    End If
                Case "tpgBandleden"
                    If (e.State And DrawItemState.Selected) <> DrawItemState.None Then
                        e.Graphics.FillRectangle(brushSelected, rctTab)
                    Else
                        e.Graphics.FillRectangle(brushBackground, rctTab)
                    End If
                    If blContainsBandLeden Then
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    Else
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    End If
                Case "tpgDetails"
                    If (e.State And DrawItemState.Selected) <> DrawItemState.None Then
                        e.Graphics.FillRectangle(brushSelected, rctTab)
                    Else
                        e.Graphics.FillRectangle(brushBackground, rctTab)
                    End If
                    If blContainsDetails Then
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    Else
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    End If
                Case "tpgAlbumCredits"
                    If (e.State And DrawItemState.Selected) <> DrawItemState.None Then
                        e.Graphics.FillRectangle(brushSelected, rctTab)
                    Else
                        e.Graphics.FillRectangle(brushBackground, rctTab)
                    End If
                    If blContainsAlbumCredits Then
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    Else
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    End If
                Case "tpgTrackCredits"
                    If (e.State And DrawItemState.Selected) <> DrawItemState.None Then
                        e.Graphics.FillRectangle(brushSelected, rctTab)
                    Else
                        e.Graphics.FillRectangle(brushBackground, rctTab)
                    End If
                    If blContainsTrackCredits Then
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    Else
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    End If
                Case "tpgDiscografie"
                    If (e.State And DrawItemState.Selected) <> DrawItemState.None Then
                        e.Graphics.FillRectangle(brushSelected, rctTab)
                    Else
                        e.Graphics.FillRectangle(brushBackground, rctTab)
                    End If
                    If blContainsDiscography Then
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    Else
                        fntTab = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
                        g.DrawString(tpgCurrent.Text, fntTab, brushText, rctTab, sfTab)
                    End If
            End Select
        End If

        ' A new font and new brushes are created on every paint, so they are disposed here. fntTab
        ' is checked for Nothing because it is only assigned when a listed page was drawn.
        If fntTab IsNot Nothing Then fntTab.Dispose()
        sfTab.Dispose()
        brushSelected.Dispose()
        brushBackground.Dispose()
        brushText.Dispose()

    End Sub

    ''' <summary>
    ''' All three check boxes only affect the Details flag, so each handler refreshes only the
    ''' Details caption.
    ''' </summary>
    Private Sub chk1_CheckedChanged(sender As Object, e As EventArgs) Handles chk1.CheckedChanged
        subLocalAdjustLayOutTabControl(tpgDetails.Name)
    End Sub

    Private Sub chk2_CheckedChanged(sender As Object, e As EventArgs) Handles chk2.CheckedChanged
        subLocalAdjustLayOutTabControl(tpgDetails.Name)
    End Sub

    Private Sub chk3_CheckedChanged(sender As Object, e As EventArgs) Handles chk3.CheckedChanged
        subLocalAdjustLayOutTabControl(tpgDetails.Name)
    End Sub

    ''' <summary>
    ''' Opens the album form for the album of the selected discography node with track 0 and True,
    ''' in contrast to tsmiAlbumInhoud_Click, which passes the node's track and False. Both this
    ''' form and the main form Frm_000 show a wait cursor while it works.
    ''' </summary>
    Private Sub tsmiAlbumInhoud1_Click(sender As Object, e As EventArgs) Handles tsmiAlbumInhoud1.Click

        Me.Cursor = Cursors.WaitCursor
        My.Forms.Frm_000.Cursor = Cursors.WaitCursor

        ' Requires the selected node to be a CstmTreeNodeDiscography, because CType throws for a
        ' node of any other type.
        Dim nodeSelected As CstmTreeNodeDiscography = CType(trvwDiscography.SelectedNode, CstmTreeNodeDiscography)

        ' DoLookUp finds no row for an album missing from TBL_502, and NZ_int turns that into 0.
        ' In that case error 30213 is reported instead of opening the form.
        If NZ_int(DoLookUp("ALBUM_ID", "TBL_502", "ALBUM_ID = " & nodeSelected.AlbumID), 0) <> 0 Then
            Dim frmAlbum As New Frm_104(nodeSelected.AlbumID, 0, True)
            ' The new album form records this form as its caller and opens as an MDI child of
            ' Frm_000.
            frmAlbum.interface_CallingForm = Me
            frmAlbum.MdiParent = My.Forms.Frm_000
            frmAlbum.Show()
            Me.Cursor = Cursors.Arrow
        Else
            Me.Cursor = Cursors.Arrow
            My.Forms.Frm_000.Cursor = Cursors.Arrow
            Call ErrorHandling(30213, strFormTitle, Me, "")
        End If

        ' The cursors are reset again after both branches, so neither form stays in the wait state
        ' whichever path ran.
        Me.Cursor = Cursors.Arrow
        My.Forms.Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Same flow as tsmiAlbumInhoud1_Click, but opens the album form at the node's TrackID with
    ''' False as the third argument. The new node created on the declaration line is replaced by the
    ''' cast of the selected node.
    ''' </summary>
    Private Sub tsmiAlbumInhoud_Click(sender As Object, e As EventArgs) Handles tsmiAlbumInhoud.Click

        Dim nodeSelected As New CstmTreeNodeDiscography()

        Me.Cursor = Cursors.WaitCursor
        My.Forms.Frm_000.Cursor = Cursors.WaitCursor

        nodeSelected = CType(trvwDiscography.SelectedNode, CstmTreeNodeDiscography)

        If NZ_int(DoLookUp("ALBUM_ID", "TBL_502", "ALBUM_ID = " & nodeSelected.AlbumID), 0) <> 0 Then
            Dim frmAlbum As New Frm_104(nodeSelected.AlbumID, nodeSelected.TrackID, False)
            frmAlbum.interface_CallingForm = Me
            frmAlbum.MdiParent = My.Forms.Frm_000
            frmAlbum.Show()
            Me.Cursor = Cursors.Arrow
        Else
            Me.Cursor = Cursors.Arrow
            My.Forms.Frm_000.Cursor = Cursors.Arrow
            Call ErrorHandling(30213, strFormTitle, Me, "")
        End If

        Me.Cursor = Cursors.Arrow
        My.Forms.Frm_000.Cursor = Cursors.Arrow

    End Sub

End Class
