Imports System.Windows.Forms
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_325
    Inherits System.Windows.Forms.Form

    Friend WithEvents PnlStep1 As System.Windows.Forms.Panel
    Friend WithEvents PnlStep2 As System.Windows.Forms.Panel
    Friend WithEvents pnlStep3 As System.Windows.Forms.Panel
    Friend WithEvents rbToevoegenAlias As System.Windows.Forms.RadioButton
    Friend WithEvents rbToevoegenArtiest As System.Windows.Forms.RadioButton
    Friend WithEvents rbDiscogsDataProvideDataManually As System.Windows.Forms.RadioButton
    Friend WithEvents rbDiscogsDataGetExternalData As System.Windows.Forms.RadioButton

    'Collection of roles

    'Collection of band members
    'Collection of bands
    'Collection of album and track credits
    Dim lstInitialCollectionOfAlbumCredits As List(Of classAlbumOrTrackCredit)
    Dim lstInitialCollectionOfTrackCredits As List(Of classAlbumOrTrackCredit)
    'Collection of periodes

    ''' <summary>
    ''' This must be True before Add step 2 can continue.
    ''' </summary>
    Dim blDiscogsDataFetched As Boolean


    ''' <summary>
    ''' Proces the OK button
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Dim intEmptyFieldCheck As Short


        ' Add mode is a three-step wizard, and the visible panel tells which step is current.
        If FormMode = enumFormMode.Add Then
            If PnlStep1.Visible Then
                'Mode = Add / Step 1
                If rbToevoegenArtiest.Checked Then
                    'Add artiest
                    If rbDiscogsDataGetExternalData.Checked Then
                        'Data would be provided by Discogs
                        PnlStep1.Visible = False
                        PnlStep2.Visible = True
                    ElseIf rbDiscogsDataProvideDataManually.Checked Then
                        'Data will be provided manually
                        GetArtiestTabPagesOrder(Me.Name, blArtiestIsPersoon, TabControl1)

                        PnlStep1.Visible = False
                        pnlStep3.Visible = True

                        subLocalModifyLayout(True)

                        txtArtiest.Focus()
                    End If
                ElseIf rbToevoegenAlias.Checked Then
                    'Add alias

                    Dim intErrorNumber As Short = funcLocalAddAliasToArtist()    'Adds an alias and returns possible errors

                    ' Zero means the alias was created. Any other value is an error number passed
                    ' to ErrorHandling.
                    If intErrorNumber = 0 Then
                        'No error in creating alias for this artist, close the form
                        DialogResult = Windows.Forms.DialogResult.OK

                        Me.Close()

                    Else
                        'Error in creating alias for this artist
                        ErrorHandling(intErrorNumber, strFormTitle, Me, "")

                    End If
                End If
            ElseIf PnlStep2.Visible Then
                ' The Discogs route cannot move on to step 3 until data has been fetched.
                If blDiscogsDataFetched Then
                    GetArtiestTabPagesOrder(Me.Name, blArtiestIsPersoon, TabControl1)

                    PnlStep2.Visible = False
                    pnlStep3.Visible = True

                    subLocalModifyLayout(True)

                    txtArtiest.Focus()
                Else
                    CustomMessagebox(strFormTitle, Me, "Je hebt nog geen Discogs-gegevens opgehaald!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                End If
            ElseIf pnlStep3.Visible Then
                'Mode = Add / Step 3
                intEmptyFieldCheck = 0

                'Artiest
                If Len(txtArtiest.Text) = 0 Then
                    'No entry in "Artiestnaam"-textbox
                    intEmptyFieldCheck += 1
                End If

                'Genre
                If txtGenre.Text.Length = 0 Then
                    'No entry in "Genre"-tekstveld
                    intEmptyFieldCheck += 2
                End If

                ' Name adds 1 and genre adds 2, so the sum names the exact combination: 3 means
                ' both are missing.
                Select Case intEmptyFieldCheck

                    Case 0      'There are no missing fields.

                    Case 1      'No entry in "Artiestnaam"-textbox
                        ErrorHandling(30065, strFormTitle, Me, "")
                    Case 2      'No entry in "Genre"-textbox
                        ErrorHandling(30019, strFormTitle, Me, "")
                    Case 3      'No entry in "Artiestnaam" and "Genre"
                        ErrorHandling(30023, strFormTitle, Me, "")
                End Select

                If intEmptyFieldCheck = 0 Then

                    Me.Cursor = Cursors.WaitCursor

                    ' The main form also shows the wait cursor. Both cursors are reset at the end
                    ' of subLocalUpdateChangesToDatabase.
                    Frm_000.Cursor = Cursors.WaitCursor

                    subLocalUpdateChangesToDatabase(FormMode)

                    DialogResult = Windows.Forms.DialogResult.OK

                    Me.Close()

                End If
            End If
        ElseIf FormMode = enumFormMode.EditCorrupted Or FormMode = enumFormMode.AddCorrupted Then
            'CheckEmptyObjects
            intEmptyFieldCheck = 0

            'Artiest title
            If Len(txtArtiest.Text) = 0 Then
                'No entry in "Artiestnaam"-textbox
                intEmptyFieldCheck += 1
            End If

            'Genre
            If txtGenre.Text.Length = 0 Then
                'No entry in "Genre"-tekstveld
                intEmptyFieldCheck += 2
            End If

            ' The same 1 + 2 flag sum as in Add step 3.
            Select Case intEmptyFieldCheck
                Case 0      'There are no missing fields.

                Case 1      'No entry in "Artiestnaam"-textbox
                    ErrorHandling(30065, strFormTitle, Me, "")
                Case 2      'No entry in "Genre"-textbox
                    ErrorHandling(30019, strFormTitle, Me, "")

                Case 3      'No entry in "Artiestnaam" and "Genre"
                    ErrorHandling(30023, strFormTitle, Me, "")
            End Select

            If intEmptyFieldCheck = 0 Then

                Me.Cursor = Cursors.WaitCursor

                Frm_000.Cursor = Cursors.WaitCursor

                subLocalUpdateChangesToDatabase(FormMode)


                DialogResult = Windows.Forms.DialogResult.OK

                Me.Close()

            End If
        ElseIf FormMode = enumFormMode.Edit Then

            ' The check inside subLocalUpdateChangesToDatabase is the only one for Edit mode; when it
            ' refuses an empty name or genre the form stays open.
            subLocalUpdateChangesToDatabase(FormMode)
            If Len(txtArtiest.Text) = 0 Or txtGenre.Text.Length = 0 Then Exit Sub

            DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' Updates all changes in database
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub subLocalUpdateChangesToDatabase(ByVal _FormMode As enumFormMode)

        Dim intEmptyFieldCheck As Short = 0

        If Len(txtArtiest.Text) = 0 Then
            'No entry in "Artiestnaam"-textbox
            intEmptyFieldCheck += 1
        End If

        'Genre
        If txtGenre.Text.Length = 0 Then
            'No entry in "Genre"-tekstveld
            intEmptyFieldCheck += 2
        End If

        ' This repeats the caller's name and genre check, so the save also refuses to run when
        ' called directly. Edit mode relies on this check only.
        Select Case intEmptyFieldCheck
            Case 0      'There are no missing fields.

            Case 1      'No entry in "Artiestnaam"-textbox
                ErrorHandling(30065, strFormTitle, Me, "")
            Case 2      'No entry in "Genre"-textbox
                ErrorHandling(30019, strFormTitle, Me, "")
            Case 3      'No entry in "Artiestnaam" and "Genre"
                ErrorHandling(30023, strFormTitle, Me, "")
        End Select

        If intEmptyFieldCheck = 0 Then

            Me.Cursor = Cursors.WaitCursor

            ' From here on the artist record is written first, then aliases, then each collection.
            ' Each collection reloads its stored state right before the comparison, so changes are
            ' measured against the database as it is now.
            Frm_000.Cursor = Cursors.WaitCursor

            'Update the database / Write data to tables

            If _FormMode = enumFormMode.Add Then
                'Create artiest-record
                subLocalCreateArtist(0)

            ElseIf _FormMode = enumFormMode.AddCorrupted Then
                ' Corrupted records are rebuilt under their existing ID. Add passes 0 instead.
                subLocalCreateArtist(intArtiestID)

            ElseIf _FormMode = enumFormMode.EditCorrupted Then
                subLocalCreateArtist(intArtiestID)

            ElseIf _FormMode = enumFormMode.Edit Then
                'Update artiest-record
                subLocalUpdateArtist()
            End If

            'Handle alias
            subLocalAliasCreateOrUpdate()

            'Update complete collection list
            subLocalUpdateAllCollectionList()


            '******************************
            ' START ROLES UPDATE PROCEDURE
            '******************************
            'Write changes to Database

            'Get role collection
            lstInitialCollectionOfRoles = funcGetRoleCollection(intArtiestID, "ARTIST")

            'Compare both RolCollection lsts (intial vs changed)
            subLocalCheckModificationCollectionOfRoles()

            'Write roles to database
            subLocalRolesWrite(intArtiestID, intRolVerzamelingID, lstCollectionOfRoles)

            '****************************
            ' END ROLES UPDATE PROCEDURE
            '****************************

            '****************************
            ' START BANDMEMBER UPDATE PROCEDURE
            '****************************

            'Get initial collection from db
            lstInitialCollectionOfBandMembers = funcLocalGetBandMembersFromDatabase(intArtiestID)
            'Compare new vs initial collection
            subLocalCheckModificationCollectionOfBandMembers()
            'Process the result per line
            subLocalBandMembersProcess(intArtiestID, intBandLidID, lstCollectionOfBandMembers)

            '****************************
            ' END BANDMEMBER UPDATE PROCEDURE
            '****************************

            '****************************
            ' START BANDS UPDATE PROCEDURE
            '****************************

            'Get initial collection from db
            lstInitialCollectionOfBands = funcLocalGetBandsFromDatabase(intArtiestID)
            'Compare new vs initial collection
            subLocalCheckModificationCollectionOfBands()
            'Process the result per line
            subLocalBandsProcess(intArtiestID, lstCollectionOfBands)

            '****************************
            ' END BANDS UPDATE PROCEDURE
            '****************************

            '*********************************
            ' START ALBUM CREDITS UPDATE PROCEDURE
            '*********************************
            'Get initial collection from db
            lstInitialCollectionOfAlbumCredits = funcLocalGetCreditsFromDatabase(intArtiestID, classAlbumOrTrackCredit.TypeOfCredit.ALBUM)
            'Compare new vs initial collection
            subLocalCheckModificationCollectionOfCredits(lstCollectionOfAlbumCredits, lstInitialCollectionOfAlbumCredits, classAlbumOrTrackCredit.TypeOfCredit.ALBUM)
            'Process the result per line
            subLocalAlbumCreditsProcess(intArtiestID, lstCollectionOfAlbumCredits)

            '*********************************
            ' END ALBUM CREDITS UPDATE PROCEDURE
            '*********************************

            '*********************************
            ' START TRACK CREDITS UPDATE PROCEDURE
            '*********************************
            'Get initial collection from db
            lstInitialCollectionOfTrackCredits = funcLocalGetCreditsFromDatabase(intArtiestID, classAlbumOrTrackCredit.TypeOfCredit.TRACK)
            'Compare new vs initial collection
            subLocalCheckModificationCollectionOfCredits(lstCollectionOfTrackCredits, lstInitialCollectionOfTrackCredits, classAlbumOrTrackCredit.TypeOfCredit.TRACK)
            'Process the result per line
            subLocalTrackCreditsProcess(intArtiestID, lstCollectionOfTrackCredits)

            '*********************************
            ' END TRACK CREDITS UPDATE PROCEDURE
            '*********************************

            subLocalPeriodeProcess()

            '****************************
            ' END BANDLID ALIAS UPDATE PROCEDURE
            '****************************
            subLocalAliasDelete()

            '*********************
            ' START REALTIME CALL
            '*********************

            If Not IsNothing(frmCallingForm) Then
                'Definiëren van de variable aan de hand van het frmSender-object
                If frmCallingForm.Name = "Frm_102" Then

                    'Name has been changed or added to collection. Call subLocalRealTimeUpdateFrm_325 to notify Frm_102 of the change.
                    'In every form mode a realtime update for all data should be done.

                    Dim objFrm_102 As Frm_102 = frmCallingForm

                    ' These values are sent to Frm_102 for the realtime update.
                    Dim strDateA As String = ""
                    Dim strDateB As String = ""
                    Dim strAliasArtiestNameNew As String = ""
                    Dim enumArtistType As enumArtistType

                    If blArtiestIsPersoon Then
                        enumArtistType = enumArtistType.PERSON
                        strDateA = txtDatumA.Text
                        strDateB = txtDatumB.Text
                    Else
                        enumArtistType = enumArtistType.BAND
                        ' For a band the range runs from the start column of the first grid row to
                        ' the end column of the last row.
                        strDateA = dgvPeriode.Rows(0).Cells(1).Value
                        strDateB = dgvPeriode.Rows(dgvPeriode.Rows.Count - 1).Cells(2).Value
                    End If

                    'Mogelijk een alias naam wijziging
                    If Not intEditingArtiestID = intArtiestID Then
                        'Wijziging van alias in form
                        For Each objArtistAlias As classArtistAlias In lstCollectionOfAliases
                            ' When an alias was being edited, its new name is used if it was
                            ' renamed, otherwise its stored name.
                            If objArtistAlias.ArtistAliasID = intEditingArtiestID Then
                                If objArtistAlias.DatabaseAction = enumDatabaseAction.Updated Then
                                    strAliasArtiestNameNew = objArtistAlias.ArtistAliasNameNew
                                Else
                                    strAliasArtiestNameNew = objArtistAlias.ArtistAliasName
                                End If
                            End If
                        Next

                        ' If no alias in the list matches the edited ID, the main artist name is
                        ' used.
                        If strAliasArtiestNameNew.Length = 0 Then
                            strAliasArtiestNameNew = txtArtiest.Text
                        End If
                    Else
                        strAliasArtiestNameNew = txtArtiest.Text
                    End If

                    'Call realtime update procedure in Frm_102
                    objFrm_102.subLocalRealTimeUpdateFrm_325(intEditingArtiestID, strAliasArtiestNameNew, txtArtiest.Text, txtEigenNaam.Text, txtGenre.Text, strDateA, strDateB, txtCountryA.Text, txtCountryB.Text, enumArtistType)

                    ' Alias frm 102
                    For Each _item As classArtistAlias In lstCollectionOfAliases
                        ' Every alias is passed with its DatabaseAction, so Frm_102 can add,
                        ' rename or remove each one.
                        objFrm_102.subLocalRealTimeUpdateAliasFrm_325(_item.ArtistAliasID, _item.DatabaseAction, _item.ArtistAliasName)
                    Next

                ElseIf frmCallingForm.Name = "Frm_105" Then
                    ' The caller is recognised by its Name. The cast only holds while that name
                    ' belongs to this form type.
                    Dim objFrm_105 As Frm_105 = frmCallingForm

                    Dim strAliasArtiestNameNew As String = ""

                    'Mogelijk een alias naam wijziging
                    If Not intEditingArtiestID = intArtiestID Then
                        'Wijziging van alias in form
                        For Each objArtistAlias As classArtistAlias In lstCollectionOfAliases
                            If objArtistAlias.ArtistAliasID = intEditingArtiestID Then
                                If objArtistAlias.DatabaseAction = enumDatabaseAction.Updated Then
                                    strAliasArtiestNameNew = objArtistAlias.ArtistAliasNameNew
                                Else
                                    strAliasArtiestNameNew = objArtistAlias.ArtistAliasName
                                End If
                            End If
                        Next

                        If strAliasArtiestNameNew.Length = 0 Then
                            strAliasArtiestNameNew = txtArtiest.Text
                        End If
                    Else
                        strAliasArtiestNameNew = txtArtiest.Text
                    End If

                    'Call realtime update procedure in Frm_105
                    objFrm_105.subLocalRealTimeUpdateFrm_325(intEditingArtiestID, strAliasArtiestNameNew)

                ElseIf frmCallingForm.Name = "Frm_101" Then
                    Dim objFrm_101 As Frm_101 = frmCallingForm

                    Dim strAliasArtiestNameNew As String = ""
                    'Mogelijk een alias naam wijziging
                    If Not intEditingArtiestID = intArtiestID Then
                        'Wijziging van alias in form
                        For Each objArtistAlias As classArtistAlias In lstCollectionOfAliases
                            If objArtistAlias.ArtistAliasID = intEditingArtiestID Then
                                If objArtistAlias.DatabaseAction = enumDatabaseAction.Updated Then
                                    strAliasArtiestNameNew = objArtistAlias.ArtistAliasNameNew
                                Else
                                    strAliasArtiestNameNew = objArtistAlias.ArtistAliasName
                                End If
                            End If
                        Next

                        If strAliasArtiestNameNew.Length = 0 Then
                            strAliasArtiestNameNew = txtArtiest.Text
                        End If
                    Else
                        strAliasArtiestNameNew = txtArtiest.Text
                    End If

                    'Call realtime update procedure in Frm_101
                    objFrm_101.subLocalRealTimeUpdateFrm_325(strAliasArtiestNameNew, intEditingArtiestID)

                ElseIf frmCallingForm.Name = "Frm_104" Then
                    Dim strAliasArtiestNameNew As String = ""
                    'Mogelijk een alias naam wijziging
                    If Not intEditingArtiestID = intArtiestID Then
                        'Wijziging van alias in form
                        For Each objArtistAlias As classArtistAlias In lstCollectionOfAliases
                            If objArtistAlias.ArtistAliasID = intEditingArtiestID Then
                                If objArtistAlias.DatabaseAction = enumDatabaseAction.Updated Then
                                    strAliasArtiestNameNew = objArtistAlias.ArtistAliasNameNew
                                Else
                                    strAliasArtiestNameNew = objArtistAlias.ArtistAliasName
                                End If
                            End If
                        Next

                        If strAliasArtiestNameNew.Length = 0 Then
                            strAliasArtiestNameNew = txtArtiest.Text
                        End If
                    Else
                        strAliasArtiestNameNew = txtArtiest.Text
                    End If

                    Dim objFrm_104 As Frm_104 = frmCallingForm

                    ' Frm_104 gets the name from before the edit instead of the artist ID.
                    objFrm_104.subLocalRealTimeUpdateFrm_325(strAliasArtiestNameNew, strArtistNameOld)

                End If


            End If

            '*****************************
            ' END REALTIME CALL
            '*****************************

            Me.Cursor = Cursors.Arrow
            ' This is only reached when the check passed, which is the same branch where the wait
            ' cursors were set.
            Frm_000.Cursor = Cursors.Arrow

        End If
    End Sub

    Public Sub subLocalPeriodeProcess()

        Dim strSQL As String
        'DEF: Starts with 0
        Dim i As Short
        'DEF: Starts with 0
        Dim intNewPeriodeCount As Short
        'DEF: Starts with 0
        Dim intOldPeriodeCount As Short
        'DEF: Starts with 0
        Dim intUpdatedPeriodeCount As Short
        Dim blPeriodeNotNeedToBeChecked As Boolean = False
        Dim objPeriode As classPeriode

        Dim sw As New Stopwatch
        sw.Start()

        'As a safety checkmeasure
        If blArtiestIsPersoon And lstCollectionOfPeriodes.Count > 0 Then
            blPeriodeNotNeedToBeChecked = True
        End If

        ' These counts decide which branch runs and are written to the log at the end.
        intNewPeriodeCount = lstCollectionOfPeriodes.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created).Count
        intOldPeriodeCount = lstCollectionOfPeriodes.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted).Count
        intUpdatedPeriodeCount = lstCollectionOfPeriodes.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Updated).Count

        'No periodes
        If lstCollectionOfPeriodes.Count = intOldPeriodeCount Or blPeriodeNotNeedToBeChecked Then
            ' Zero means no band data row is linked yet, so there is nothing to delete or unlink.
            If Not intBandDataID = 0 Then
                'Delete periodes
                strSQL = "DELETE TBL_024.*" & " FROM TBL_024" & " WHERE TBL_024.BANDLID_ID = " & intBandDataID
                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Not specified")
                'Update band_data_id in tbl_501
                strSQL = "UPDATE TBL_501 SET TBL_501.BAND_DATA_ID = NULL" & " WHERE TBL_501.ARTIEST_ID = " & intArtiestID
                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Not specified")
            End If

        ElseIf lstCollectionOfPeriodes.Count = intNewPeriodeCount Then
            'Create periodes

            'Create band_data_id  in TBL_501
            intBandDataID = NZ_int(GetMax("BAND_DATA_ID", "TBL_501", ""), 0) + 1
            strSQL = "UPDATE TBL_501 SET TBL_501.BAND_DATA_ID = " & intBandDataID & " WHERE TBL_501.ARTIEST_ID = " & intArtiestID
            qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Not specified")

            ' Access SQL has no multi-row VALUES list, so it gets one INSERT per period. MySQL
            ' gets a single statement.
            If pub_DB_Server_Type = "MDB" Then
                For Each objPeriode In lstCollectionOfPeriodes
                    strSQL = "INSERT INTO TBL_024 ( BANDLID_ID, DATUM_A, DATUM_B )" & " VALUES ( " & intBandDataID & ", """ & funcLocalSqlText(objPeriode.DateA) & """, """ & funcLocalSqlText(objPeriode.DateB) & """ )"
                    Call qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Not specified")
                Next
            ElseIf pub_DB_Server_Type = "MySQL" Then
                Dim strValues As String = ""
                For Each objPeriode In lstCollectionOfPeriodes
                    strValues += "( " & intBandDataID & ", """ & funcLocalSqlText(objPeriode.DateA) & """, """ & funcLocalSqlText(objPeriode.DateB) & """ ), "
                Next
                ' Strips the trailing ", " after the last tuple. Two periods give "( 7, ... ), (
                ' 7, ... ), ", which ends up without the final comma. The list is never empty
                ' here, because of the branch order above.
                strValues = Strings.Left(strValues, strValues.Length - 2)

                strSQL = "INSERT INTO TBL_024 ( BANDLID_ID, DATUM_A, DATUM_B )" & " VALUES " & strValues
                Call qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Not specified")
            End If
        Else
            'Periodes have been modified
            '1. Name has changed
            '2. Performance has temporarily ended
            '3. Withdrawn (performance forever ended)

            'Check for changed records
            For Each objPeriode In lstCollectionOfPeriodes.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Updated)
                ' Updates are limited to the current band data ID as well as the period ID.
                If pub_DB_Server_Type = "MDB" Then
                    ' Access needs brackets around a column name that starts with a digit. MySQL
                    ' takes 024_ID bare, as below.
                    strSQL = "UPDATE TBL_024 SET TBL_024.DATUM_A = """ & funcLocalSqlText(objPeriode.DateA) & """, TBL_024.DATUM_B = """ & funcLocalSqlText(objPeriode.DateB) & """" & " WHERE TBL_024.BANDLID_ID = " & intBandDataID & " AND TBL_024.[024_ID] = " & objPeriode.PeriodeID
                ElseIf pub_DB_Server_Type = "MySQL" Then
                    strSQL = "UPDATE TBL_024 SET TBL_024.DATUM_A = """ & funcLocalSqlText(objPeriode.DateA) & """, TBL_024.DATUM_B = """ & funcLocalSqlText(objPeriode.DateB) & """" & " WHERE TBL_024.BANDLID_ID = " & intBandDataID & " AND TBL_024.024_ID = " & objPeriode.PeriodeID
                End If
                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Not specified")
            Next

            'Check for deleted records
            For Each objPeriode In lstCollectionOfPeriodes.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted)
                If pub_DB_Server_Type = "MDB" Then
                    ' Deletes match on the period ID alone.
                    strSQL = "DELETE TBL_024.*" & " FROM TBL_024" & " WHERE TBL_024.[024_ID] = " & objPeriode.PeriodeID
                ElseIf pub_DB_Server_Type = "MySQL" Then
                    strSQL = "DELETE TBL_024.*" & " FROM TBL_024" & " WHERE TBL_024.024_ID = " & objPeriode.PeriodeID
                End If
                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Not specified")
            Next

            'Check for new records
            If lstCollectionOfPeriodes.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created).Count > 0 Then
                If pub_DB_Server_Type = "MDB" Then
                    For Each objPeriode In lstCollectionOfPeriodes.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created)
                        strSQL = "INSERT INTO TBL_024 ( BANDLID_ID, DATUM_A, DATUM_B )" & " VALUES ( " & intBandDataID & ", """ & funcLocalSqlText(objPeriode.DateA) & """, """ & funcLocalSqlText(objPeriode.DateB) & """ );"
                        Call qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Not specified")
                    Next
                ElseIf pub_DB_Server_Type = "MySQL" Then
                    Dim strValues As String = ""
                    For Each objPeriode In lstCollectionOfPeriodes.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created)
                        strValues += "( " & intBandDataID & ", """ & funcLocalSqlText(objPeriode.DateA) & """, """ & funcLocalSqlText(objPeriode.DateB) & """ ), "
                    Next
                    ' The same trailing ", " trim. It is only reached when the Count > 0 check
                    ' above passed.
                    strValues = Strings.Left(strValues, strValues.Length - 2)

                    strSQL = "INSERT INTO TBL_024 ( BANDLID_ID, DATUM_A, DATUM_B )" & " VALUES " & strValues
                    Call qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Not specified")
                End If
            End If
        End If

        sw.Stop()
        ' The elapsed time and the three counts are logged for every save, whichever branch ran.
        WriteToLog("", "Frm_325.subLocalWritePeriode", sw.ElapsedMilliseconds, "New periodes: " & intNewPeriodeCount & ", deleted periodes: " & intOldPeriodeCount & "; updated periodes: " & intUpdatedPeriodeCount & ".", False)

    End Sub

    ''' <summary>
    ''' Escapes a text value for use inside a double-quoted SQL literal
    ''' </summary>
    Private Function funcLocalSqlText(ByVal strValue As String) As String
        If strValue Is Nothing Then Return strValue
        ' On MySQL a backslash starts an escape inside a string literal, so it is doubled to keep
        ' it literal. Access does not escape this way, so its text is left as is. Example: C:\x
        ' becomes C:\\x on MySQL only.
        If pub_DB_Server_Type = "MySQL" Then strValue = strValue.Replace("\", "\\")
        ' Doubling a quote keeps it inside the double-quoted literal. Example: 12" Single becomes
        ' 12"" Single. Nothing is returned unchanged.
        Return strValue.Replace("""", """""")
    End Function

End Class
