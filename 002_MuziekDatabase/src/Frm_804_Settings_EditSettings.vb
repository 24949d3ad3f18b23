Imports System.Xml
Imports MySql.Data.MySqlClient
Imports ADOX

Partial Public Class Frm_804
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the optional check-field settings as a single row in TBL_012, then copies the five
    ''' track labels to the Frm_101 column captions in TBL_017. It first tests whether TBL_012 has
    ''' any row, which decides between an UPDATE and an INSERT. Label texts go in as positional
    ''' parameters, while checkbox states are written directly into the SQL text.
    ''' </summary>
    Public Sub SaveSettings2()

        ' The query only tests whether any row exists; none of its columns are read.
        Dim strSQL As String = "SELECT * FROM TBL_012"
        Dim blOK As Boolean
        ' Only "MDB" and "MySQL" are handled. For any other server type blOK stays False, so the
        ' INSERT branch is chosen.
        If pub_DB_Server_Type = "MDB" Then
            Dim myOleDbCommand As New OleDb.OleDbCommand(strSQL, pub_MDB_DatabaseVerbinding)
            Dim dr As OleDb.OleDbDataReader = myOleDbCommand.ExecuteReader(CommandBehavior.Default)
            ' HasRows is True as soon as one row exists. The reader is closed at once so the
            ' connection is free for the commands that follow; the MySQL provider refuses a new
            ' command while a reader is open on its connection.
            If dr.HasRows Then blOK = True Else blOK = False
            dr.Close()
        ElseIf pub_DB_Server_Type = "MySQL" Then
            Dim myMySqlCommand As New MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)
            Dim dr As MySqlDataReader = myMySqlCommand.ExecuteReader(CommandBehavior.Default)
            If dr.HasRows Then blOK = True Else blOK = False
            dr.Close()
        End If
        ' The UPDATE has no WHERE clause, so it changes every row in TBL_012, and the table is
        ' treated as holding exactly one row. Concatenating a Boolean gives the text True or
        ' False, which land in the SQL as literals. The eleven ? marks run Artiest 1-3, Album 1-3,
        ' Track 1-5, the same order as the arguments at the execute call. For example, the second
        ' ? fills ARTIEST_CHECK_2_LABEL with txtLabelArtiest2.Text.
        If blOK Then
            'The only record is present - update
            strSQL = "UPDATE TBL_012 " &
            "SET TBL_012.ARTIEST_CHECK_1_LABEL = ?, TBL_012.ARTIEST_CHECK_1_TOON = " & chkArtiest1.Checked & ", " &
            "TBL_012.ARTIEST_CHECK_2_LABEL = ?, TBL_012.ARTIEST_CHECK_2_TOON = " & chkArtiest2.Checked & ", " &
            "TBL_012.ARTIEST_CHECK_3_LABEL = ?, TBL_012.ARTIEST_CHECK_3_TOON = " & chkArtiest3.Checked & ", " &
            "TBL_012.ALBUM_CHECK_1_LABEL = ?, TBL_012.ALBUM_CHECK_1_TOON = " & chkAlbum1.Checked & ", " &
            "TBL_012.ALBUM_CHECK_2_LABEL = ?, TBL_012.ALBUM_CHECK_2_TOON = " & chkAlbum2.Checked & ", " &
            "TBL_012.ALBUM_CHECK_3_LABEL = ?, TBL_012.ALBUM_CHECK_3_TOON = " & chkAlbum3.Checked & ", " &
            "TBL_012.TRACK_CHECK_1_LABEL = ?, TBL_012.TRACK_CHECK_1_TOON = " & chkTrack1.Checked & ", " &
            "TBL_012.TRACK_CHECK_2_LABEL = ?, TBL_012.TRACK_CHECK_2_TOON = " & chkTrack2.Checked & ", " &
            "TBL_012.TRACK_CHECK_3_LABEL = ?, TBL_012.TRACK_CHECK_3_TOON = " & chkTrack3.Checked & ", " &
            "TBL_012.TRACK_CHECK_4_LABEL = ?, TBL_012.TRACK_CHECK_4_TOON = " & chkTrack4.Checked & ", " &
            "TBL_012.TRACK_CHECK_5_LABEL = ?, TBL_012.TRACK_CHECK_5_TOON = " & chkTrack5.Checked
        Else
            'No records exist
            strSQL = "INSERT INTO TBL_012 ( ARTIEST_CHECK_1_LABEL, ARTIEST_CHECK_1_TOON, ARTIEST_CHECK_2_LABEL, ARTIEST_CHECK_2_TOON, ARTIEST_CHECK_3_LABEL, ARTIEST_CHECK_3_TOON, ALBUM_CHECK_1_LABEL, ALBUM_CHECK_1_TOON, ALBUM_CHECK_2_LABEL, ALBUM_CHECK_2_TOON, ALBUM_CHECK_3_LABEL, ALBUM_CHECK_3_TOON, TRACK_CHECK_1_LABEL, TRACK_CHECK_1_TOON, TRACK_CHECK_2_LABEL, TRACK_CHECK_2_TOON, TRACK_CHECK_3_LABEL, TRACK_CHECK_3_TOON, TRACK_CHECK_4_LABEL, TRACK_CHECK_4_TOON, TRACK_CHECK_5_LABEL, TRACK_CHECK_5_TOON ) " &
            "SELECT ? AS ARTIEST_CHECK_1_LABEL, " & chkArtiest1.Checked & " AS ARTIEST_CHECK_1_TOON, ? AS ARTIEST_CHECK_2_LABEL, " & chkArtiest2.Checked & " AS ARTIEST_CHECK_2_TOON, ? AS ARTIEST_CHECK_3_LABEL, " & chkArtiest3.Checked & " AS ARTIEST_CHECK_3_TOON, ? AS ALBUM_CHECK_1_LABEL, " & chkAlbum1.Checked & " AS ALBUM_CHECK_1_TOON, ? AS ALBUM_CHECK_2_LABEL, " & chkAlbum2.Checked & " AS ALBUM_CHECK_2_TOON, ? AS ALBUM_CHECK_3_LABEL, " & chkAlbum3.Checked & " AS ALBUM_CHECK_3_TOON, ? AS TRACK_CHECK_1_LABEL, " & chkTrack1.Checked & " AS TRACK_CHECK_1_TOON, ? AS TRACK_CHECK_2_LABEL, " & chkTrack2.Checked & " AS TRACK_CHECK_2_TOON, ? AS TRACK_CHECK_3_LABEL, " & chkTrack3.Checked & " AS TRACK_CHECK_3_TOON, ? AS TRACK_CHECK_4_LABEL, " & chkTrack4.Checked & " AS TRACK_CHECK_4_TOON, ? AS TRACK_CHECK_5_LABEL, " & chkTrack5.Checked & " AS TRACK_CHECK_5_TOON"
        End If
        Dim intCount As Integer
        ' Arguments after the caller name are bound to the ? marks by position only. Reordering
        ' either the SQL columns or this argument list moves labels into the wrong columns. Both
        ' the UPDATE and the INSERT text use the same eleven-label order, so one call serves both
        ' branches.
        intCount = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.funcParameterExecute(strSQL, "Frm_804.SaveSettings2", txtLabelArtiest1.Text, txtLabelArtiest2.Text, txtLabelArtiest3.Text, txtLabelAlbum1.Text, txtLabelAlbum2.Text, txtLabelAlbum3.Text, txtLabelTrack1.Text, txtLabelTrack2.Text, txtLabelTrack3.Text, txtLabelTrack4.Text, txtLabelTrack5.Text)

        ' Track label n becomes the caption of column CHECK_n on Frm_101, limited to the current
        ' host name and Windows user. Each machine and user pair therefore keeps its own captions.
        ' If no matching TBL_017 row exists, the UPDATE changes nothing; no row is created here.
        strSQL = "UPDATE TBL_017 " &
        "SET TBL_017.COLUMN_FRIENDLY_NAME = ? " &
        "WHERE TBL_017.FORM_NAME = 'Frm_101' AND " &
        "TBL_017.HOSTNAME = ? AND " &
        "TBL_017.WIN_USER = ? AND " &
        "TBL_017.COLUMN_NAME = 'CHECK_1';"

        ' Parameter order is caption, host name, user, matching the three ? marks from top to
        ' bottom.
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.funcParameterExecute(strSQL, "Frm_804.SaveSettings2", txtLabelTrack1.Text, strHostnameCurrentSystem, strWindowsUser)

        strSQL = "UPDATE TBL_017 " &
        "SET TBL_017.COLUMN_FRIENDLY_NAME = ? " &
        "WHERE TBL_017.FORM_NAME = 'Frm_101' AND " &
        "TBL_017.HOSTNAME = ? AND " &
        "TBL_017.WIN_USER = ? AND " &
        "TBL_017.COLUMN_NAME = 'CHECK_2';"

        ' Same statement for CHECK_2, fed from the second track label.
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.funcParameterExecute(strSQL, "Frm_804.SaveSettings2", txtLabelTrack2.Text, strHostnameCurrentSystem, strWindowsUser)

        strSQL = "UPDATE TBL_017 " &
        "SET TBL_017.COLUMN_FRIENDLY_NAME = ? " &
        "WHERE TBL_017.FORM_NAME = 'Frm_101' AND " &
        "TBL_017.HOSTNAME = ? AND " &
        "TBL_017.WIN_USER = ? AND " &
        "TBL_017.COLUMN_NAME = 'CHECK_3';"

        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.funcParameterExecute(strSQL, "Frm_804.SaveSettings2", txtLabelTrack3.Text, strHostnameCurrentSystem, strWindowsUser)

        strSQL = "UPDATE TBL_017 " &
        "SET TBL_017.COLUMN_FRIENDLY_NAME = ? " &
        "WHERE TBL_017.FORM_NAME = 'Frm_101' AND " &
        "TBL_017.HOSTNAME = ? AND " &
        "TBL_017.WIN_USER = ? AND " &
        "TBL_017.COLUMN_NAME = 'CHECK_4';"

        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.funcParameterExecute(strSQL, "Frm_804.SaveSettings2", txtLabelTrack4.Text, strHostnameCurrentSystem, strWindowsUser)

        strSQL = "UPDATE TBL_017 " &
        "SET TBL_017.COLUMN_FRIENDLY_NAME = ? " &
        "WHERE TBL_017.FORM_NAME = 'Frm_101' AND " &
        "TBL_017.HOSTNAME = ? AND " &
        "TBL_017.WIN_USER = ? AND " &
        "TBL_017.COLUMN_NAME = 'CHECK_5';"

        ' The last of the five caption updates. Only Track 1-5 labels reach TBL_017; the artist
        ' and album labels are stored in TBL_012 alone.
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.funcParameterExecute(strSQL, "Frm_804.SaveSettings2", txtLabelTrack5.Text, strHostnameCurrentSystem, strWindowsUser)

    End Sub

    ''' <summary>
    ''' Saves the source-folder list to TBL_009 in three passes: delete removed folders, insert new
    ''' ones, update existing ones. Before the passes it sets the completeness flag, and afterwards
    ''' it copies the separator and genre-tag options into globals. Each list item's Tag decides
    ''' which pass handles it.
    ''' </summary>
    Public Sub SaveSettings3()

        ' Configuration counts as complete only when all four hold: at least one source folder,
        ' both genre IDs different from Nothing (zero for a numeric ID, so an ID of 0 counts as
        ' unset), and a non-empty separator text.
        If lstvBronMappen.Items.Count > 0 And intGlobalHDA_ArtiestGenreID <> Nothing And intGlobalHDA_TrackGenreID <> Nothing And Len(txtScheidingsTekenReeks.Text) > 0 Then
            blGlobalHDA_ConfigComplete = True
        Else
            blGlobalHDA_ConfigComplete = False
        End If

        'Eerst eventueel verwijderde bronmappen weghalen
        Dim intX As Integer
        Dim strSQL As String
        intX = 0
        ' The walk over deleted IDs stops at the first entry equal to Nothing, or after 100
        ' entries (indexes 0 to 99), whichever comes first. For example, entries 7, 12, 0 delete
        ' folders 7 and 12, then the loop stops at index 2.
        Dim stopGoInofinity As Boolean = False
        While intMyDeletedBronMappen(intX) <> Nothing And stopGoInofinity = False
            ' The ID is written into the SQL as text, so each entry must hold a plain folder ID.
            ' Deletions run before the inserts and updates below.
            strSQL = "DELETE TBL_009.* FROM TBL_009 WHERE TBL_009.BRONMAP_ID = " & intMyDeletedBronMappen(intX)
            Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
            intX = intX + 1
            If intX = 100 Then
                stopGoInofinity = True
            End If
        End While


        'Vervolgens alle nieuwe mappen toe te voegen aan bronnenbestand (beginnen met "y")
        For intX = 0 To lstvBronMappen.Items.Count - 1
            ' A Tag starting with "y" marks a folder added in this session, and only those are
            ' inserted. Column 1 holds the path, wrapped in double quotes in the SQL. Column 0
            ' holds the priority, written unquoted, so it has to be numeric text.
            If Mid(lstvBronMappen.Items(intX).Tag, 1, 1) = "y" Then
                strSQL = "INSERT INTO TBL_009 ( BRONMAP_PATH, BRONMAP_PRIO ) " &
                "SELECT """ & lstvBronMappen.Items(intX).SubItems(1).Text & """ AS BRONMAP_PATH, " & lstvBronMappen.Items(intX).SubItems(0).Text & " AS BRONMAP_PRIO;"
                Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
            End If
        Next

        'Tenslotte de rest updaten
        For intX = 0 To lstvBronMappen.Items.Count - 1
            ' A Tag starting with "z" marks an existing folder. Its ID is read from the third
            ' character onward, so a Tag like "z-15" updates BRONMAP_ID 15. Items whose Tag starts
            ' with neither letter are not written by either loop.
            If Mid(lstvBronMappen.Items(intX).Tag, 1, 1) = "z" Then
                strSQL = "UPDATE TBL_009 SET TBL_009.BRONMAP_PATH = """ & lstvBronMappen.Items(intX).SubItems(1).Text & """, TBL_009.BRONMAP_PRIO = " & lstvBronMappen.Items(intX).SubItems(0).Text & " WHERE TBL_009.BRONMAP_ID = " & Mid(lstvBronMappen.Items(intX).Tag, 3)
                Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
            End If
        Next

        ' SaveSettings8 also sets strGlobalBNI_SectionDiscriminator, from a different text box, so
        ' whichever of the two runs last decides the value.
        strGlobalBNI_SectionDiscriminator = txtScheidingsTekenReeks.Text
        blGlobalHDA_TrackUseTagGenre = chkUseGenreTagForTrack.Checked
        blGlobalHDA_ArtiestUseTagGenre = chkUseGenreTagForArtist.Checked

    End Sub

    ''' <summary>
    ''' Copies the text-editor font choices into globals exactly as shown in the combo boxes; the
    ''' font size stays a string here, and nothing is written to the database.
    ''' </summary>
    Public Sub SaveSettings5()

        strGlobalTxtEditor_Font = cbFonts.Text
        strGlobalTxtEditor_FontSize = cbFontSize.Text
        strGlobalTxtEditor_FontColor = cbFontColor.Text

    End Sub

    ''' <summary>
    ''' Copies the wizard copy options and the track-clustering options from their checkboxes into
    ''' globals, one flag per box, with no database write.
    ''' </summary>
    Public Sub SaveSettings6()


        blGlobalWACCopyQuality = chkWizardAddCopyKwaliteit.Checked
        blGlobalWACCopyGenre = chkWizardAddCopyGenre.Checked
        blGlobalWACCopyLanguage = chkWizardAddCopyTaal.Checked
        blGlobalWACCopyYear = chkWizardAddCopyJaar.Checked
        blGlobalWACCopyRemastered = chkWizardAddCopyGeremasterd.Checked
        blGlobalWACCopyUnmastered = chkWizardAddCopyOngemasterd.Checked
        blGlobalWACCopyUitvoering = chkWizardAddCopyUitvoering.Checked
        blGlobalClusterIdenticalTracks = chkClusterIdentitalTracks.Checked
        blGlobalClusterIdenticalTracksExpanded = chkClusterIdentitalTracksExpanded.Checked

    End Sub

    ''' <summary>
    ''' Copies the text of each multiple-track-edit combo box into its matching global, one global
    ''' per field, exactly as displayed.
    ''' </summary>
    Public Sub SaveSettings7()

        strGlobalModifyMultipleTracks_AUDIOFRAGMENTEN = cbModifyMultipleTracks_AUDIOFRAGMENTEN.Text
        strGlobalModifyMultipleTracks_CHECK1 = cbModifyMultipleTracks_CHECK1.Text
        strGlobalModifyMultipleTracks_CHECK2 = cbModifyMultipleTracks_CHECK2.Text
        strGlobalModifyMultipleTracks_CHECK3 = cbModifyMultipleTracks_CHECK3.Text
        strGlobalModifyMultipleTracks_CHECK4 = cbModifyMultipleTracks_CHECK4.Text
        strGlobalModifyMultipleTracks_CHECK5 = cbModifyMultipleTracks_CHECK5.Text
        strGlobalModifyMultipleTracks_COMPONIST = cbModifyMultipleTracks_COMPONIST.Text
        strGlobalModifyMultipleTracks_COVER = cbModifyMultipleTracks_COVER.Text
        strGlobalModifyMultipleTracks_EIGENSCHIJF = cbModifyMultipleTracks_EIGENSCHIJF.Text
        strGlobalModifyMultipleTracks_FILM_TV_MUSICAL = cbModifyMultipleTracks_FILM_TV_MUSICAL.Text
        strGlobalModifyMultipleTracks_GENRE = cbModifyMultipleTracks_GENRE.Text
        strGlobalModifyMultipleTracks_GEREMASTERD = cbModifyMultipleTracks_GEREMASTERD.Text
        strGlobalModifyMultipleTracks_INTRO = cbModifyMultipleTracks_INTRO.Text
        strGlobalModifyMultipleTracks_JAAR = cbModifyMultipleTracks_JAAR.Text
        strGlobalModifyMultipleTracks_MUZIEKUITGEVER = cbModifyMultipleTracks_MUZIEKUITGEVER.Text
        strGlobalModifyMultipleTracks_NUMMER1 = cbModifyMultipleTracks_NUMMER1.Text
        strGlobalModifyMultipleTracks_ONGEMASTERD = cbModifyMultipleTracks_ONGEMASTERD.Text
        strGlobalModifyMultipleTracks_OUTRO = cbModifyMultipleTracks_OUTRO.Text
        strGlobalModifyMultipleTracks_SINGLEVERSIE = cbModifyMultipleTracks_SINGLEVERSIE.Text
        strGlobalModifyMultipleTracks_TAAL = cbModifyMultipleTracks_TAAL.Text
        strGlobalModifyMultipleTracks_TRACKCREDITS = cbModifyMultipleTracks_TRACKCREDITS.Text
        strGlobalModifyMultipleTracks_TRACKINFO = cbModifyMultipleTracks_TRACKINFO.Text
        strGlobalModifyMultipleTracks_TREFWOORD = cbModifyMultipleTracks_TREFWOORD.Text
        strGlobalModifyMultipleTracks_UITVOERING = cbModifyMultipleTracks_UITVOERING.Text
        strGlobalModifyMultipleTracks_WAARDERING = cbModifyMultipleTracks_WAARDERING.Text
        strGlobalModifyMultipleTracks_ARTIEST = cbModifyMultipleTracks_ARTIEST.Text
        strGlobalModifyMultipleTracks_TITEL = cbModifyMultipleTracks_TITEL.Text

    End Sub

    ''' <summary>
    ''' Rebuilds the special-section list from the grid, then flattens it into one caret-separated
    ''' string. The string stores each target field as a number from 1 to 5. It also stores the
    ''' section separator, the begin and end offsets, and the import order in globals.
    ''' </summary>
    Public Sub SaveSettings8()


        Dim ObjectXMLConfigFile As New XmlDocument()

        'Fill global variables
        strGlobalBNI_SectionDiscriminator = txtSectionSeparator.Text
        ' Both the list and its string form are emptied first, so repeated saves replace the old
        ' sections instead of appending to them.
        lstGlobalBNISpecialSections.Clear()
        strGlobalBNI_SpecialSections = ""
        For Each DtGridViewRow As DataGridViewRow In dgvSpecialSections.Rows
            ' Skips the empty placeholder row that a DataGridView shows at the bottom when adding
            ' rows is allowed.
            If DtGridViewRow.IsNewRow = False Then
                Dim x As New ClassFileNameImportSpecialSections
                ' FormattedValue is the text displayed in the cell. Columns 0, 1 and 2 are the
                ' start mark, the end mark and the target field name.
                x.chrStart = DtGridViewRow.Cells.Item(0).FormattedValue
                x.chrEnd = DtGridViewRow.Cells.Item(1).FormattedValue
                x.strTargetField = DtGridViewRow.Cells.Item(2).FormattedValue
                lstGlobalBNISpecialSections.Add(x)

            End If
        Next
        ' The offsets are assigned straight from the text boxes, so any conversion is Visual
        ' Basic's implicit one for the type of the global.
        dbGlobalBNI_OffsetStart = txtOffsetBegin.Text
        dbGlobalBNI_OffsetEnd = txtOffsetEinde.Text
        ' If neither order button is checked, intGlobalBNI_ImportSequence keeps its previous
        ' value.
        If rbVolgorde1.Checked Then
            intGlobalBNI_ImportSequence = 1
        ElseIf rbVolgorde2.Checked Then
            intGlobalBNI_ImportSequence = 2
        End If

        Dim intVeldPositie As Short
        For Each x As ClassFileNameImportSpecialSections In lstGlobalBNISpecialSections
            ' Maps the displayed target field name to a fixed position: Uitvoering 1, Taal 2,
            ' Genre 3, Kwaliteit 4, Trefwoord 5.
            Select Case x.strTargetField
                Case Is = "Uitvoering"
                    intVeldPositie = 1
                Case Is = "Taal"
                    intVeldPositie = 2
                Case Is = "Genre"
                    intVeldPositie = 3
                Case Is = "Kwaliteit"
                    intVeldPositie = 4
                Case Is = "Trefwoord"
                    intVeldPositie = 5
            End Select
            ' Each section adds start^end^position^ to the string, always with a trailing caret.
            ' For example, start "[", end "]" and target "Taal" give "[^]^2^", and a second
            ' section is appended right after it.
            strGlobalBNI_SpecialSections = strGlobalBNI_SpecialSections & x.chrStart & "^" & x.chrEnd & "^" & intVeldPositie & "^"
        Next


    End Sub

    ''' <summary>
    ''' When focus leaves a label box, its text is passed through DoDeleteHaakje and written back.
    ''' This runs before SaveSettings2 reads the boxes.
    ''' </summary>
    Private Sub txtLabelAlbum1_Leave(sender As Object, e As EventArgs) Handles txtLabelAlbum1.Leave
        txtLabelAlbum1.Text = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoDeleteHaakje(txtLabelAlbum1.Text)
    End Sub
    Private Sub txtLabelAlbum2_Leave(sender As Object, e As EventArgs) Handles txtLabelAlbum2.Leave
        txtLabelAlbum2.Text = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoDeleteHaakje(txtLabelAlbum2.Text)
    End Sub
    Private Sub txtLabelAlbum3_Leave(sender As Object, e As EventArgs) Handles txtLabelAlbum3.Leave
        txtLabelAlbum3.Text = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoDeleteHaakje(txtLabelAlbum3.Text)
    End Sub
    Private Sub txtLabelArtiest1_Leave(sender As Object, e As EventArgs) Handles txtLabelArtiest1.Leave
        txtLabelArtiest1.Text = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoDeleteHaakje(txtLabelArtiest1.Text)
    End Sub
    Private Sub txtLabelArtiest2_Leave(sender As Object, e As EventArgs) Handles txtLabelArtiest2.Leave
        txtLabelArtiest2.Text = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoDeleteHaakje(txtLabelArtiest2.Text)
    End Sub
    Private Sub txtLabelArtiest3_Leave(sender As Object, e As EventArgs) Handles txtLabelArtiest3.Leave
        txtLabelArtiest3.Text = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoDeleteHaakje(txtLabelArtiest3.Text)
    End Sub
    Private Sub txtLabelTrack1_Leave(sender As Object, e As EventArgs) Handles txtLabelTrack1.Leave
        txtLabelTrack1.Text = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoDeleteHaakje(txtLabelTrack1.Text)
    End Sub
    Private Sub txtLabelTrack2_Leave(sender As Object, e As EventArgs) Handles txtLabelTrack2.Leave
        txtLabelTrack2.Text = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoDeleteHaakje(txtLabelTrack2.Text)
    End Sub
    Private Sub txtLabelTrack3_Leave(sender As Object, e As EventArgs) Handles txtLabelTrack3.Leave
        txtLabelTrack3.Text = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoDeleteHaakje(txtLabelTrack3.Text)
    End Sub


    ''' <summary>
    ''' Checking enables the caption and the text box, empties the box and moves focus into it.
    ''' Unchecking empties and disables the box, so SaveSettings2 then stores an empty label for
    ''' that field. CheckedChanged also fires when Checked is set in code, so any code that sets the
    ''' box must fill the text afterwards, or the text is wiped.
    ''' </summary>
    Private Sub chkAlbum1_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlbum1.CheckedChanged
        If chkAlbum1.Checked = True Then
            labelAlbum1.Enabled = True
            txtLabelAlbum1.Text = ""
            txtLabelAlbum1.Enabled = True
            txtLabelAlbum1.Focus()
        Else
            labelAlbum1.Enabled = False
            txtLabelAlbum1.Text = ""
            txtLabelAlbum1.Enabled = False
        End If
    End Sub
    Private Sub chkAlbum2_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlbum2.CheckedChanged
        If chkAlbum2.Checked = True Then
            labelAlbum2.Enabled = True
            txtLabelAlbum2.Text = ""
            txtLabelAlbum2.Enabled = True
            txtLabelAlbum2.Focus()
        Else
            labelAlbum2.Enabled = False
            txtLabelAlbum2.Text = ""
            txtLabelAlbum2.Enabled = False
        End If
    End Sub
    Private Sub chkAlbum3_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlbum3.CheckedChanged
        If chkAlbum3.Checked = True Then
            labelAlbum3.Enabled = True
            txtLabelAlbum3.Text = ""
            txtLabelAlbum3.Enabled = True
            txtLabelAlbum3.Focus()
        Else
            labelAlbum3.Enabled = False
            txtLabelAlbum3.Text = ""
            txtLabelAlbum3.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same enable-and-clear pattern as the album boxes, applied to the first artist field.
    ''' </summary>
    Private Sub chkArtiest1_CheckedChanged(sender As Object, e As EventArgs) Handles chkArtiest1.CheckedChanged
        If chkArtiest1.Checked = True Then
            LabelArtiest1.Enabled = True
            txtLabelArtiest1.Text = ""
            txtLabelArtiest1.Enabled = True
            txtLabelArtiest1.Focus()
        Else
            LabelArtiest1.Enabled = False
            txtLabelArtiest1.Text = ""
            txtLabelArtiest1.Enabled = False
        End If
    End Sub
    Private Sub chkArtiest2_CheckedChanged(sender As Object, e As EventArgs) Handles chkArtiest2.CheckedChanged
        If chkArtiest2.Checked = True Then
            LabelArtiest2.Enabled = True
            txtLabelArtiest2.Text = ""
            txtLabelArtiest2.Enabled = True
            txtLabelArtiest2.Focus()
        Else
            LabelArtiest2.Enabled = False
            txtLabelArtiest2.Text = ""
            txtLabelArtiest2.Enabled = False
        End If
    End Sub
    Private Sub chkArtiest3_CheckedChanged(sender As Object, e As EventArgs) Handles chkArtiest3.CheckedChanged
        If chkArtiest3.Checked = True Then
            LabelArtiest3.Enabled = True
            txtLabelArtiest3.Text = ""
            txtLabelArtiest3.Enabled = True
            txtLabelArtiest3.Focus()
        Else
            LabelArtiest3.Enabled = False
            txtLabelArtiest3.Text = ""
            txtLabelArtiest3.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Clearing here also empties the text that SaveSettings2 later copies into the CHECK_1 column
    ''' caption.
    ''' </summary>
    Private Sub chkTrack1_CheckedChanged(sender As Object, e As EventArgs) Handles chkTrack1.CheckedChanged
        If chkTrack1.Checked = True Then
            labelTrack1.Enabled = True
            txtLabelTrack1.Text = ""
            txtLabelTrack1.Enabled = True
            txtLabelTrack1.Focus()
        Else
            labelTrack1.Enabled = False
            txtLabelTrack1.Text = ""
            txtLabelTrack1.Enabled = False
        End If
    End Sub
    Private Sub chkTrack2_CheckedChanged(sender As Object, e As EventArgs) Handles chkTrack2.CheckedChanged
        If chkTrack2.Checked = True Then
            labelTrack2.Enabled = True
            txtLabelTrack2.Text = ""
            txtLabelTrack2.Enabled = True
            txtLabelTrack2.Focus()
        Else
            labelTrack2.Enabled = False
            txtLabelTrack2.Text = ""
            txtLabelTrack2.Enabled = False
        End If
    End Sub
    Private Sub chkTrack3_CheckedChanged(sender As Object, e As EventArgs) Handles chkTrack3.CheckedChanged
        If chkTrack3.Checked = True Then
            labelTrack3.Enabled = True
            txtLabelTrack3.Text = ""
            txtLabelTrack3.Enabled = True
            txtLabelTrack3.Focus()
        Else
            labelTrack3.Enabled = False
            txtLabelTrack3.Text = ""
            txtLabelTrack3.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the EigenSchijf label. This box is not among the labels SaveSettings2
    ''' writes.
    ''' </summary>
    Private Sub chkEigenSchijf_CheckedChanged(sender As Object, e As EventArgs) Handles chkEigenSchijf.CheckedChanged
        If chkEigenSchijf.Checked = True Then
            labelEigenSchijf.Enabled = True
            txtLabelEigenSchijf.Text = ""
            txtLabelEigenSchijf.Enabled = True
            txtLabelEigenSchijf.Focus()
        Else
            labelEigenSchijf.Enabled = False
            txtLabelEigenSchijf.Text = ""
            txtLabelEigenSchijf.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only the text box is toggled here; there is no caption to enable. The text is emptied
    ''' whether the option is turned on or off.
    ''' </summary>
    Private Sub chkJaarAanvullen_CheckedChanged(sender As Object, e As EventArgs) Handles chkJaarAanvullen.CheckedChanged
        If chkJaarAanvullen.Checked = True Then
            txtJaarAanvullenChar.Text = ""
            txtJaarAanvullenChar.Enabled = True
            txtJaarAanvullenChar.Focus()
        Else
            txtJaarAanvullenChar.Text = ""
            txtJaarAanvullenChar.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Both the count and the time-unit combo boxes are emptied on every toggle, so turning the
    ''' option back on starts with no values chosen.
    ''' </summary>
    Private Sub ChkBackupAutomatischVerwijderen_CheckedChanged(sender As Object, e As EventArgs) Handles ChkBackupAutomatischVerwijderen.CheckedChanged
        If ChkBackupAutomatischVerwijderen.Checked = True Then
            cbAantal.Text = ""
            cbAantal.Enabled = True
            cbTimeSelector.Text = ""
            cbTimeSelector.Enabled = True

        Else
            cbAantal.Text = ""
            cbAantal.Enabled = False
            cbTimeSelector.Text = ""
            cbTimeSelector.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The form receives KeyUp for keys pressed inside child controls only when its KeyPreview is
    ''' on. In that case Escape closes it without running any SaveSettings method.
    ''' </summary>
    Private Sub Frm_804_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
