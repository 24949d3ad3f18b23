' Handles part of a settings form backed by either an Access (OleDb) or a MySQL database, with the
' shared global pub_DB_Server_Type choosing the branch in every database routine. The main routine
' lets the user move a source folder: the new folder is checked against the other folders in
' lstvBronMappen, the list is updated, and then every stored album and track location under the
' old folder is rewritten to start with the new one. A tab change relays out the grid on the
' file-name import tab and the optional rows on the multiple-track tab. The remaining members
' report whether a folder is still referenced by albums or tracks, clear the CHECK_n columns
' across whole tables, clean text boxes when they lose focus, and enable or disable the fourth and
' fifth track label boxes.
#Region "Imports"

Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions

#End Region

Partial Public Class Frm_804
    Inherits System.Windows.Forms.Form

    'Designer locations of the aligned fields on tpModifyMultipleTracks
    Private pntAlignOrigin() As System.Drawing.Point

    ''' <summary>
    ''' Replaces the folder of the one selected source item. The old path comes from column 1 of
    ''' that item and the new one from a folder dialog. Stored paths are rewritten by taking the new
    ''' folder plus whatever follows the old folder's length. The list item changes before the
    ''' database does, and the renumbering loop at the end runs whether or not anything was
    ''' replaced.
    ''' </summary>
    Private Sub btnVervangen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVervangen.Click
        'Source folder
        Dim strActualFolder As String
        'Target folder
        Dim strNewFolder As String
        Dim i As Integer
        Dim blnFolderChosen, blnBronSelected As Boolean
        Dim strSQlString, strPathTo, strBrowseInit As String
        Dim dlgResult As System.Windows.Forms.DialogResult
        'Variables for MDB
        Dim adp_Track1 As OleDbDataAdapter
        Dim dts_Track1 As DataSet
        Dim drw_Track1 As DataRow
        'Variables for MySql
        Dim adp2_Track1 As MySqlDataAdapter
        Dim dts2_Track1 As DataSet
        Dim drw2_Track1 As DataRow

        ' Exactly one selected item is required, because the code reads SelectedItems(0)
        ' throughout; zero or several selected items go straight to error 30013.
        If lstvBronMappen.SelectedItems.Count = 1 Then
            'Init the browse folder
            strBrowseInit = "C:"
            ' The dialog opens at the root of drive C on each click and does not start from the
            ' item's current folder.
            FolderBrowserDialog1.SelectedPath = strBrowseInit

            'Request the folder
            FolderBrowserDialog1.Description = "Selecteer de map."

            dlgResult = FolderBrowserDialog1.ShowDialog()
            If dlgResult = Windows.Forms.DialogResult.OK Then
                ' The normalised path is compared as plain text with column 1 of the other items
                ' below, so both must be in the same form for a match to be found.
                strNewFolder = Functions.ReturnUniformPad(FolderBrowserDialog1.SelectedPath)
            Else
                strNewFolder = ""
            End If

            ' A cancelled dialog leaves an empty path, and the whole replace step is skipped.
            If Len(strNewFolder) > 0 Then
                ' First check: the new folder is exactly the folder of another list item. The
                ' selected item is excluded, so picking its own current folder does not count as a
                ' clash.
                blnFolderChosen = False
                ' Loop through the source folders.
                For i = 0 To lstvBronMappen.Items.Count - 1
                    ' Don't check the selected item.
                    If lstvBronMappen.Items(i).Index <> lstvBronMappen.SelectedItems(0).Index Then
                        ' Compare the item.
                        If lstvBronMappen.Items(i).SubItems(1).Text = strNewFolder Then
                            ' A match is found.
                            blnFolderChosen = True
                        End If
                    End If
                Next i

                ' Second check: the new folder contains another item's folder text anywhere. For
                ' example, if another item holds "D:\Muziek" and the new folder is
                ' "D:\Muziek\Pop", InStr returns 1 and the flag is set.
                blnBronSelected = False
                ' Loop through the source folders.
                For i = 0 To lstvBronMappen.Items.Count - 1
                    ' Don't check the selected item.
                    If lstvBronMappen.Items(i).Index <> lstvBronMappen.SelectedItems(0).Index Then
                        ' Compare the item.
                        If InStr(strNewFolder, lstvBronMappen.Items(i).SubItems(1).Text) > 0 Then
                            ' A match is found.
                            blnBronSelected = True
                        End If
                    End If
                Next i

                ' The update runs only when neither check fired. An exact match sets both flags,
                ' so the ElseIf order below reports 30005 before 30012.
                If blnFolderChosen = False And blnBronSelected = False Then
                    'Show the wait cursor
                    Me.Cursor = Cursors.WaitCursor

                    ' The old folder is kept before the list cell is overwritten, because both
                    ' database passes below need it to find and cut the old prefix.
                    strActualFolder = lstvBronMappen.SelectedItems(0).SubItems(1).Text
                    'Update listview
                    lstvBronMappen.SelectedItems(0).SubItems(1).Text = strNewFolder

                    ' Unless the tag starts with "y", its first two characters become "z|" and
                    ' everything from the third character on is kept. For example, a tag "a|17"
                    ' becomes "z|17".
                    If Mid(lstvBronMappen.SelectedItems(0).Tag, 1, 1) <> "y" Then
                        lstvBronMappen.SelectedItems(0).Tag = "z|" & Mid(lstvBronMappen.SelectedItems(0).Tag, 3)
                    End If

                    ' The list is redrawn now, before the database rows are rewritten.
                    OpmaakListViewBronMappen()

                    '****************************
                    'Update ALBUMS
                    '****************************
                    strSQlString = "SELECT TBL_502.ALBUM_ID, TBL_502.IS_HDA, " & _
                                            "TBL_502.HDA_LOCATIE FROM TBL_502 WHERE TBL_502.IS_HDA = True;"

                    ' Only "MDB" and "MySQL" are handled; any other server type skips the album
                    ' rewrite, and the same applies to the track pass.
                    If pub_DB_Server_Type = "MDB" Then
                        adp_Track1 = New OleDbDataAdapter(strSQlString, pub_MDB_DatabaseVerbinding)
                        dts_Track1 = New DataSet()

                        'Fill dataset.
                        adp_Track1.Fill(dts_Track1, "SET_1")

                        ' Only albums flagged IS_HDA are loaded into the DataSet, which has a
                        ' single table, so Tables(0) is the "SET_1" table filled above.
                        If dts_Track1.Tables(0).Rows.Count > 0 Then
                            'loop through the list:
                            For Each drw_Track1 In dts_Track1.Tables(0).Rows
                                ' A row qualifies when the old folder text occurs anywhere in
                                ' HDA_LOCATIE. The new path is the new folder followed by the
                                ' characters after the first Len(old) characters. For example, old
                                ' "D:\Muziek\" (10 characters), new "E:\Audio\" and location
                                ' "D:\Muziek\Abba\01.mp3" give "E:\Audio\Abba\01.mp3".
                                If InStr(drw_Track1("HDA_LOCATIE"), strActualFolder) > 0 Then
                                    strPathTo = strNewFolder & Mid(drw_Track1("HDA_LOCATIE"), Len(strActualFolder) + 1)

                                    ' Reusing strSQlString for the UPDATE is harmless here,
                                    ' because the adapter has already been filled from the SELECT.
                                    strSQlString = "UPDATE TBL_502 " & _
                                        "SET TBL_502.HDA_LOCATIE = ? " & _
                                        "WHERE TBL_502.ALBUM_ID = ?"

                                    ' OleDb binds "?" placeholders by position and ignores the
                                    ' parameter names, so the two AddWithValue calls must stay in
                                    ' the same order as the placeholders: the path first, then the
                                    ' id.
                                    Using cmd_Update As New OleDbCommand(strSQlString, pub_MDB_DatabaseVerbinding)
                                        cmd_Update.Parameters.AddWithValue("@HDA_LOCATIE", strPathTo)
                                        cmd_Update.Parameters.AddWithValue("@ALBUM_ID", drw_Track1("ALBUM_ID"))
                                        cmd_Update.ExecuteNonQuery()
                                    End Using
                                End If
                            Next drw_Track1
                        End If
                        ' The DataSet and adapter are disposed before the same variables are
                        ' reused for the track pass.
                        dts_Track1.Dispose()
                        adp_Track1.Dispose()

                    ElseIf pub_DB_Server_Type = "MySQL" Then
                        ' Only one of the two branches runs, so strSQlString still holds the album
                        ' SELECT when this adapter is created.
                        adp2_Track1 = New MySqlDataAdapter(strSQlString, pub_MySQL_DatabaseVerbinding)
                        dts2_Track1 = New DataSet()

                        'Fill dataset.
                        adp2_Track1.Fill(dts2_Track1, "SET_1")

                        If dts2_Track1.Tables(0).Rows.Count > 0 Then
                            'loop through the list:
                            For Each drw2_Track1 In dts2_Track1.Tables(0).Rows
                                If InStr(drw2_Track1("HDA_LOCATIE"), strActualFolder) > 0 Then
                                    strPathTo = strNewFolder & Mid(drw2_Track1("HDA_LOCATIE"), Len(strActualFolder) + 1)

                                    strSQlString = "UPDATE TBL_502 " & _
                                        "SET TBL_502.HDA_LOCATIE = @HDA_LOCATIE " & _
                                        "WHERE TBL_502.ALBUM_ID = @ALBUM_ID"

                                    ' MySQL binds by name, so here the parameter names must match
                                    ' the @ markers in the statement text.
                                    Using cmd2_Update As New MySqlCommand(strSQlString, pub_MySQL_DatabaseVerbinding)
                                        cmd2_Update.Parameters.AddWithValue("@HDA_LOCATIE", strPathTo)
                                        cmd2_Update.Parameters.AddWithValue("@ALBUM_ID", drw2_Track1("ALBUM_ID"))
                                        cmd2_Update.ExecuteNonQuery()
                                    End Using
                                End If
                            Next drw2_Track1
                        End If
                        dts2_Track1.Dispose()
                        adp2_Track1.Dispose()
                    End If

                    '****************************
                    'UPDATE TRACKS
                    '****************************
                    strSQlString = "SELECT TBL_503.TRACK_ID, TBL_503.IS_HDA, " & _
                            "TBL_503.HDA_BESTAND_LOCATIE FROM TBL_503 WHERE TBL_503.IS_HDA = True;"

                    ' Tracks are moved the same way as albums, using HDA_BESTAND_LOCATIE and
                    ' TRACK_ID in place of HDA_LOCATIE and ALBUM_ID.
                    If pub_DB_Server_Type = "MDB" Then
                        adp_Track1 = New OleDbDataAdapter(strSQlString, pub_MDB_DatabaseVerbinding)
                        dts_Track1 = New DataSet()

                        'Fill dataset.
                        adp_Track1.Fill(dts_Track1, "SET_1")

                        If dts_Track1.Tables(0).Rows.Count > 0 Then
                            'loop through the list:
                            For Each drw_Track1 In dts_Track1.Tables(0).Rows
                                ' Uses the same contains test and prefix cut as the album pass.
                                ' For example, old "C:\A" and location "C:\A\x.mp3" with new
                                ' "F:\B" give "F:\B\x.mp3".
                                If InStr(drw_Track1("HDA_BESTAND_LOCATIE"), strActualFolder) > 0 Then
                                    strPathTo = strNewFolder & Mid(drw_Track1("HDA_BESTAND_LOCATIE"), Len(strActualFolder) + 1)

                                    strSQlString = "UPDATE TBL_503 " & _
                                        "SET TBL_503.HDA_BESTAND_LOCATIE = ? " & _
                                        "WHERE TBL_503.TRACK_ID = ?"

                                    Using cmd_Update As New OleDbCommand(strSQlString, pub_MDB_DatabaseVerbinding)
                                        cmd_Update.Parameters.AddWithValue("@HDA_BESTAND_LOCATIE", strPathTo)
                                        cmd_Update.Parameters.AddWithValue("@TRACK_ID", drw_Track1("TRACK_ID"))
                                        cmd_Update.ExecuteNonQuery()
                                    End Using
                                End If
                            Next drw_Track1
                        End If
                        dts_Track1.Dispose()
                        adp_Track1.Dispose()

                    ElseIf pub_DB_Server_Type = "MySQL" Then
                        adp2_Track1 = New MySqlDataAdapter(strSQlString, pub_MySQL_DatabaseVerbinding)
                        dts2_Track1 = New DataSet()

                        'Fill dataset.
                        adp2_Track1.Fill(dts2_Track1, "SET_1")

                        If dts2_Track1.Tables(0).Rows.Count > 0 Then
                            'loop through the list:
                            For Each drw2_Track1 In dts2_Track1.Tables(0).Rows
                                If InStr(drw2_Track1("HDA_BESTAND_LOCATIE"), strActualFolder) > 0 Then
                                    strPathTo = strNewFolder & Mid(drw2_Track1("HDA_BESTAND_LOCATIE"), Len(strActualFolder) + 1)

                                    strSQlString = "UPDATE TBL_503 " & _
                                        "SET TBL_503.HDA_BESTAND_LOCATIE = @HDA_BESTAND_LOCATIE " & _
                                        "WHERE TBL_503.TRACK_ID = @TRACK_ID"

                                    Using cmd2_Update As New MySqlCommand(strSQlString, pub_MySQL_DatabaseVerbinding)
                                        cmd2_Update.Parameters.AddWithValue("@HDA_BESTAND_LOCATIE", strPathTo)
                                        cmd2_Update.Parameters.AddWithValue("@TRACK_ID", drw2_Track1("TRACK_ID"))
                                        cmd2_Update.ExecuteNonQuery()
                                    End Using
                                End If
                            Next drw2_Track1
                        End If
                        dts2_Track1.Dispose()
                        adp2_Track1.Dispose()
                    End If

                    ' The arrow cursor is restored at the end of a completed replace only; the
                    ' error branches below never changed the cursor.
                    Me.Cursor = Cursors.Arrow
                ElseIf blnFolderChosen = True Then
                    ' 30005 is reported when the new folder exactly equals another item's folder;
                    ' nothing in the list or the database is changed.
                    ErrorHandling(30005, Me.Text, Me)
                ElseIf blnFolderChosen = False And blnBronSelected = True Then
                    ' 30012 is reported when the new folder only contains another item's folder;
                    ' as above, nothing is changed.
                    ErrorHandling(30012, Me.Text, Me)
                End If
            End If

            'Update sequence listview
            For i = 0 To lstvBronMappen.Items.Count - 1
                ' Column 0 holds the 1-based position and is compared with i + 1 through implicit
                ' conversion. An item out of step is renumbered, and a saved item's marker is set to
                ' "z". This loop runs even after a cancelled dialog or an error message.
                If lstvBronMappen.Items(i).SubItems(0).Text <> (i + 1) Then
                    lstvBronMappen.Items(i).SubItems(0).Text = i + 1
                    If Mid(lstvBronMappen.Items(i).Tag, 1, 1) <> "y" Then
                        lstvBronMappen.Items(i).Tag = "z|" & Mid(lstvBronMappen.Items(i).Tag, 3)
                    End If
                End If
            Next i
        Else
            ' Reached when no item or more than one item is selected.
            ErrorHandling(30013, Me.Text, Me)
        End If
    End Sub

    ''' <summary>
    ''' Relays out whichever tab has just become active; selecting any other tab does nothing.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab.Name = "tpHarddiskAudio" Then
            ' The source-folder list is redrawn each time its tab is shown.
            OpmaakListViewBronMappen()
        ElseIf TabControl1.SelectedTab.Name = "tpgFileNameImport" Then
            'Set autosize to content
            dgvSpecialSections.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.ColumnHeader
            'Then set the autosize to none
            dgvSpecialSections.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            ' Column 2 takes the width left over after the row headers, columns 0 and 1 and one
            ' pixel. For example, a client width of 600, row headers of 41, and columns of 100 and
            ' 150 give 600 - 1 - 41 - 100 - 150 = 308.
            dgvSpecialSections.Columns(2).Width = dgvSpecialSections.ClientRectangle.Width - 1 - dgvSpecialSections.RowHeadersWidth - dgvSpecialSections.Columns(0).Width - dgvSpecialSections.Columns(1).Width
        ElseIf TabControl1.SelectedTab.Name = "tpModifyMultipleTracks" Then
            'EIGENSCHIJF
            If chkEigenSchijf.Checked Then
                ' Each optional row's label and box are shown only when the matching setting
                ' checkbox is checked, and the label takes the caption typed in the matching text
                ' box. The five track rows below follow the same pattern.
                lblModifyMultipleTracks_EIGENSCHIJF.Visible = True
                cbModifyMultipleTracks_EIGENSCHIJF.Visible = True
                lblModifyMultipleTracks_EIGENSCHIJF.Text = txtLabelEigenSchijf.Text
            Else
                lblModifyMultipleTracks_EIGENSCHIJF.Visible = False
                cbModifyMultipleTracks_EIGENSCHIJF.Visible = False
            End If
            'CHECK1
            If chkTrack1.Checked Then
                lblModifyMultipleTracks_CHECK1.Visible = True
                cbModifyMultipleTracks_CHECK1.Visible = True
                lblModifyMultipleTracks_CHECK1.Text = txtLabelTrack1.Text
            Else
                lblModifyMultipleTracks_CHECK1.Visible = False
                cbModifyMultipleTracks_CHECK1.Visible = False
            End If
            'CHECK2
            If chkTrack2.Checked Then
                lblModifyMultipleTracks_CHECK2.Visible = True
                cbModifyMultipleTracks_CHECK2.Visible = True
                lblModifyMultipleTracks_CHECK2.Text = txtLabelTrack2.Text
            Else
                lblModifyMultipleTracks_CHECK2.Visible = False
                cbModifyMultipleTracks_CHECK2.Visible = False
            End If
            'CHECK3
            If chkTrack3.Checked Then
                lblModifyMultipleTracks_CHECK3.Visible = True
                cbModifyMultipleTracks_CHECK3.Visible = True
                lblModifyMultipleTracks_CHECK3.Text = txtLabelTrack3.Text
            Else
                lblModifyMultipleTracks_CHECK3.Visible = False
                cbModifyMultipleTracks_CHECK3.Visible = False
            End If
            'CHECK4
            If chkTrack4.Checked Then
                lblModifyMultipleTracks_CHECK4.Visible = True
                cbModifyMultipleTracks_CHECK4.Visible = True
                lblModifyMultipleTracks_CHECK4.Text = txtLabelTrack4.Text
            Else
                lblModifyMultipleTracks_CHECK4.Visible = False
                cbModifyMultipleTracks_CHECK4.Visible = False
            End If
            'CHECK5
            If chkTrack5.Checked Then
                lblModifyMultipleTracks_CHECK5.Visible = True
                cbModifyMultipleTracks_CHECK5.Visible = True
                lblModifyMultipleTracks_CHECK5.Text = txtLabelTrack5.Text
            Else
                lblModifyMultipleTracks_CHECK5.Visible = False
                cbModifyMultipleTracks_CHECK5.Visible = False
            End If
            'Align location
            ' The first pass keeps the designer locations, and every later pass starts from them.
            Dim ctlAlign() As Control = {lblModifyMultipleTracks_CHECK1, cbModifyMultipleTracks_CHECK1, _
                lblModifyMultipleTracks_CHECK2, cbModifyMultipleTracks_CHECK2, _
                lblModifyMultipleTracks_CHECK3, cbModifyMultipleTracks_CHECK3, _
                lblModifyMultipleTracks_CHECK4, cbModifyMultipleTracks_CHECK4, _
                lblModifyMultipleTracks_CHECK5, cbModifyMultipleTracks_CHECK5, _
                lblModifyMultipleTracks_EIGENSCHIJF, cbModifyMultipleTracks_EIGENSCHIJF}
            ' The capture happens on the first visit to this tab, before any shifting below has
            ' moved a control, and pntAlignOrigin keeps the array order of ctlAlign, so the two
            ' must stay in the same order.
            If pntAlignOrigin Is Nothing Then
                ReDim pntAlignOrigin(ctlAlign.Length - 1)
                For intAlign As Integer = 0 To ctlAlign.Length - 1
                    pntAlignOrigin(intAlign) = ctlAlign(intAlign).Location
                Next intAlign
            Else
                ' Controls are put back to their captured places before shifting, so shifts from
                ' an earlier visit do not pile up.
                For intAlign As Integer = 0 To ctlAlign.Length - 1
                    ctlAlign(intAlign).Location = pntAlignOrigin(intAlign)
                Next intAlign
            End If
            ' A row moves into the slot of the row directly before it when that row is hidden. The
            ' checks run top to bottom on the current locations, so a hidden row's slot is passed
            ' on. For example, with CHECK1 and CHECK2 both hidden, CHECK2 takes slot 1 and then
            ' CHECK3 takes CHECK2's new place, which is slot 1.
            If cbModifyMultipleTracks_CHECK1.Visible = False Then
                lblModifyMultipleTracks_CHECK2.Location = lblModifyMultipleTracks_CHECK1.Location
                cbModifyMultipleTracks_CHECK2.Location = cbModifyMultipleTracks_CHECK1.Location
            End If
            If cbModifyMultipleTracks_CHECK2.Visible = False Then
                lblModifyMultipleTracks_CHECK3.Location = lblModifyMultipleTracks_CHECK2.Location
                cbModifyMultipleTracks_CHECK3.Location = cbModifyMultipleTracks_CHECK2.Location
            End If
            If cbModifyMultipleTracks_CHECK3.Visible = False Then
                lblModifyMultipleTracks_CHECK4.Location = lblModifyMultipleTracks_CHECK3.Location
                cbModifyMultipleTracks_CHECK4.Location = cbModifyMultipleTracks_CHECK3.Location
            End If
            If cbModifyMultipleTracks_CHECK4.Visible = False Then
                lblModifyMultipleTracks_CHECK5.Location = lblModifyMultipleTracks_CHECK4.Location
                cbModifyMultipleTracks_CHECK5.Location = cbModifyMultipleTracks_CHECK4.Location
            End If
            ' The EIGENSCHIJF row is last in the chain here, even though its visibility is set
            ' first above.
            If cbModifyMultipleTracks_CHECK5.Visible = False Then
                lblModifyMultipleTracks_EIGENSCHIJF.Location = lblModifyMultipleTracks_CHECK5.Location
                cbModifyMultipleTracks_EIGENSCHIJF.Location = cbModifyMultipleTracks_CHECK5.Location
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when any album with IS_HDA has an HDA_LOCATIE containing strFolder, or any
    ''' track with IS_HDA has an HDA_BESTAND_LOCATIE containing it. The test is a substring match,
    ''' not a match on the start of the path.
    ''' </summary>
    Function DoCheckIfBronMapIsUsed(ByVal strFolder As String) As Boolean
        'Variables for MDB
        Dim cmd_Count As OleDbCommand
        Dim rdr_Count As OleDbDataReader
        'Variables for MySql
        Dim cmd2_Count As MySqlCommand
        Dim rdr2_Count As MySqlDataReader
        Dim blnResult As Boolean

        Dim strSQlString As String

        ' False is the result when no row matches, when neither table has flagged rows, or when
        ' the server type is neither "MDB" nor "MySQL".
        blnResult = False

        'Returns true when folder is used.
        strSQlString = "SELECT TBL_502.IS_HDA, " & _
                            "TBL_502.HDA_LOCATIE FROM TBL_502 WHERE TBL_502.IS_HDA = True"

        ' The reader runs on the shared global connection, which must already be open.
        If pub_DB_Server_Type = "MDB" Then
            cmd_Count = New OleDbCommand(strSQlString, pub_MDB_DatabaseVerbinding)
            rdr_Count = cmd_Count.ExecuteReader(CommandBehavior.[Default])
            If rdr_Count.HasRows Then
                ' Every row is read even after a match is found; the flag is only ever set to
                ' True, never cleared.
                While rdr_Count.Read()
                    'HDA Locations
                    If InStr(rdr_Count("HDA_LOCATIE"), strFolder) > 0 Then
                        blnResult = True
                    End If
                End While
            End If
            ' The reader is closed before the next command uses the same connection.
            rdr_Count.Close()
        ElseIf pub_DB_Server_Type = "MySQL" Then
            'Change slash with double backlash
            strSQlString = Replace(strSQlString, "\", "\\")

            cmd2_Count = New MySqlCommand(strSQlString, pub_MySQL_DatabaseVerbinding)
            rdr2_Count = cmd2_Count.ExecuteReader(CommandBehavior.[Default])
            If rdr2_Count.HasRows Then
                While rdr2_Count.Read()
                    'HDA Locations
                    If InStr(rdr2_Count("HDA_LOCATIE"), strFolder) > 0 Then
                        blnResult = True
                    End If
                End While
            End If
            rdr2_Count.Close()
        End If

        ' The track table is read only when no album matched, since one hit is enough.
        If blnResult = False Then
            'Returns true when folder is used.
            strSQlString = "SELECT TBL_503.IS_HDA, " & _
                        "TBL_503.HDA_BESTAND_LOCATIE FROM TBL_503 WHERE TBL_503.IS_HDA = True"

            If pub_DB_Server_Type = "MDB" Then
                cmd_Count = New OleDbCommand(strSQlString, pub_MDB_DatabaseVerbinding)
                rdr_Count = cmd_Count.ExecuteReader(CommandBehavior.[Default])
                If rdr_Count.HasRows Then
                    While rdr_Count.Read()
                        'HDA Locations
                        If InStr(rdr_Count("HDA_BESTAND_LOCATIE"), strFolder) > 0 Then
                            blnResult = True
                        End If
                    End While
                End If
                rdr_Count.Close()
            ElseIf pub_DB_Server_Type = "MySQL" Then
                'Change slash with double backlash
                strSQlString = Replace(strSQlString, "\", "\\")

                cmd2_Count = New MySqlCommand(strSQlString, pub_MySQL_DatabaseVerbinding)
                rdr2_Count = cmd2_Count.ExecuteReader(CommandBehavior.[Default])
                If rdr2_Count.HasRows Then
                    While rdr2_Count.Read()
                        'HDA Locations
                        If InStr(rdr2_Count("HDA_BESTAND_LOCATIE"), strFolder) > 0 Then
                            blnResult = True
                        End If
                    End While
                End If
                rdr2_Count.Close()
            End If
        End If

        ' A single Boolean is returned; which table or row matched is not reported.
        Return blnResult
    End Function

    ''' <summary>
    ''' On leaving the box, its text is replaced by the output of DoDeleteHaakje; the two handlers
    ''' below do the same for their boxes.
    ''' </summary>
    Private Sub txtJaarAanvullenChar_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJaarAanvullenChar.Leave
        txtJaarAanvullenChar.Text = DoDeleteHaakje(txtJaarAanvullenChar.Text)
    End Sub

    Private Sub txtScheidingsTekenReeks_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScheidingsTekenReeks.Leave
        txtScheidingsTekenReeks.Text = DoDeleteHaakje(txtScheidingsTekenReeks.Text)
        ' The cleaned separator is also copied into txtSectionSeparator, so the two boxes hold the
        ' same value after each edit.
        txtSectionSeparator.Text = txtScheidingsTekenReeks.Text
    End Sub

    Private Sub txtLabelEigenSchijf_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLabelEigenSchijf.Leave
        txtLabelEigenSchijf.Text = DoDeleteHaakje(txtLabelEigenSchijf.Text)
    End Sub

    ''' <summary>
    ''' Each reset button clears one CHECK_n column through DoRunSQL and then confirms with a
    ''' message that names the field by its user-set label text.
    ''' </summary>
    Private Sub btnResetArtiest1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetArtiest1.Click
        Dim strSQLstring As String

        ' There is no WHERE clause, so CHECK_1 becomes FALSE on every row of TBL_501.
        strSQLstring = "UPDATE TBL_501 SET TBL_501.CHECK_1 = FALSE"

        DoRunSQL(strSQLstring, pub_DB_Server_Type)

        ' The message follows the call without checking any result from DoRunSQL.
        CustomMessagebox(Me.Text, Me, "Het veld " & txtLabelArtiest1.Text & " is gereset!", enumButtonType.TypeOK, enumIconType.TypeInformation)
    End Sub

    Private Sub btnResetArtiest2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetArtiest2.Click
        Dim strSQLstring As String

        strSQLstring = "UPDATE TBL_501 SET TBL_501.CHECK_2 = FALSE"

        DoRunSQL(strSQLstring, pub_DB_Server_Type)

        CustomMessagebox(Me.Text, Me, "Het veld " & txtLabelArtiest2.Text & " is gereset!", enumButtonType.TypeOK, enumIconType.TypeInformation)
    End Sub

    Private Sub btnResetArtiest3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetArtiest3.Click
        Dim strSQLstring As String

        strSQLstring = "UPDATE TBL_501 SET TBL_501.CHECK_3 = FALSE"

        DoRunSQL(strSQLstring, pub_DB_Server_Type)

        CustomMessagebox(Me.Text, Me, "Het veld " & txtLabelArtiest3.Text & " is gereset!", enumButtonType.TypeOK, enumIconType.TypeInformation)
    End Sub

    Private Sub btnResetAlbum1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAlbum1.Click
        Dim strSQLstring As String

        strSQLstring = "UPDATE TBL_502 SET TBL_502.CHECK_1 = FALSE"

        DoRunSQL(strSQLstring, pub_DB_Server_Type)

        CustomMessagebox(Me.Text, Me, "Het veld " & txtLabelAlbum1.Text & " is gereset!", enumButtonType.TypeOK, enumIconType.TypeInformation)
    End Sub

    Private Sub btnResetAlbum2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAlbum2.Click
        Dim strSQLstring As String

        strSQLstring = "UPDATE TBL_502 SET TBL_502.CHECK_2 = FALSE"

        DoRunSQL(strSQLstring, pub_DB_Server_Type)

        CustomMessagebox(Me.Text, Me, "Het veld " & txtLabelAlbum2.Text & " is gereset!", enumButtonType.TypeOK, enumIconType.TypeInformation)
    End Sub

    Private Sub btnResetAlbum3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAlbum3.Click
        Dim strSQLstring As String

        strSQLstring = "UPDATE TBL_502 SET TBL_502.CHECK_3 = FALSE"

        DoRunSQL(strSQLstring, pub_DB_Server_Type)

        CustomMessagebox(Me.Text, Me, "Het veld " & txtLabelAlbum3.Text & " is gereset!", enumButtonType.TypeOK, enumIconType.TypeInformation)
    End Sub

    Private Sub btnResetTrack1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetTrack1.Click
        Dim strSQLstring As String

        strSQLstring = "UPDATE TBL_503 SET TBL_503.CHECK_1 = FALSE"

        DoRunSQL(strSQLstring, pub_DB_Server_Type)

        CustomMessagebox(Me.Text, Me, "Het veld " & txtLabelTrack1.Text & " is gereset!", enumButtonType.TypeOK, enumIconType.TypeInformation)
    End Sub

    Private Sub btnResetTrack2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetTrack2.Click
        Dim strSQLstring As String

        strSQLstring = "UPDATE TBL_503 SET TBL_503.CHECK_2 = FALSE"

        DoRunSQL(strSQLstring, pub_DB_Server_Type)

        CustomMessagebox(Me.Text, Me, "Het veld " & txtLabelTrack2.Text & " is gereset!", enumButtonType.TypeOK, enumIconType.TypeInformation)
    End Sub

    Private Sub btnResetTrack3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetTrack3.Click
        Dim strSQLstring As String

        strSQLstring = "UPDATE TBL_503 SET TBL_503.CHECK_3 = FALSE"

        DoRunSQL(strSQLstring, pub_DB_Server_Type)

        CustomMessagebox(Me.Text, Me, "Het veld " & txtLabelTrack3.Text & " is gereset!", enumButtonType.TypeOK, enumIconType.TypeInformation)
    End Sub

    Private Sub btnResetTrack4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetTrack4.Click
        Dim strSQLstring As String

        strSQLstring = "UPDATE TBL_503 SET TBL_503.CHECK_4 = FALSE"

        DoRunSQL(strSQLstring, pub_DB_Server_Type)

        CustomMessagebox(Me.Text, Me, "Het veld " & txtLabelTrack4.Text & " is gereset!", enumButtonType.TypeOK, enumIconType.TypeInformation)
    End Sub

    Private Sub btnResetTrack5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetTrack5.Click
        Dim strSQLstring As String

        strSQLstring = "UPDATE TBL_503 SET TBL_503.CHECK_5 = FALSE"

        DoRunSQL(strSQLstring, pub_DB_Server_Type)

        CustomMessagebox(Me.Text, Me, "Het veld " & txtLabelTrack5.Text & " is gereset!", enumButtonType.TypeOK, enumIconType.TypeInformation)
    End Sub

    ''' <summary>
    ''' Ticking the box enables the caption box for the fourth track field, and unticking disables
    ''' it. The tpModifyMultipleTracks tab later reads this checkbox and caption.
    ''' </summary>
    Private Sub chkTrack4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTrack4.CheckedChanged
        If chkTrack4.Checked Then
            labelTrack4.Enabled = True
            ' The caption is cleared on both tick and untick, so re-enabling the field always
            ' starts with an empty label.
            txtLabelTrack4.Text = ""
            txtLabelTrack4.Enabled = True
            ' Focus moves to the caption box so the new label can be typed at once.
            txtLabelTrack4.Focus()
        Else
            labelTrack4.Enabled = False
            txtLabelTrack4.Text = ""
            txtLabelTrack4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as the fourth field: the caption is cleared either way and gets focus
    ''' only when the box is ticked.
    ''' </summary>
    Private Sub chkTrack5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTrack5.CheckedChanged
        If chkTrack5.Checked Then
            labelTrack5.Enabled = True
            txtLabelTrack5.Text = ""
            txtLabelTrack5.Enabled = True
            txtLabelTrack5.Focus()
        Else
            labelTrack5.Enabled = False
            txtLabelTrack5.Text = ""
            txtLabelTrack5.Enabled = False
        End If
    End Sub

End Class
