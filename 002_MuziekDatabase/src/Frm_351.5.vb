' Finds rows of five tables (TBL_102, TBL_106, TBL_113, TBL_108 and TBL_112) whose IDs no row of
' TBL_501, TBL_502 or TBL_503 refers to, then either deletes them or only reports them on this
' form. Each public method follows the same path. A LEFT JOIN with an IS NULL test collects
' candidate IDs into a list, and each further query keeps only those IDs that have no match in one
' more table. Only the IDs left after the last step are counted or deleted. The
' EnumAttributeAction argument picks the outcome: CHECK only reports the final list, while DELETE
' also removes it with one DELETE ... IN statement. Each method writes to its own label and
' picture box and shows the wait cursor on this form and on Frm_000 while it runs. The methods
' share no list state, so they can be called in any order; the only shared value they change is
' the blDatabaseConnectionLost flag.
Imports MuziekDatabase.mod_Query

Partial Public Class Frm_351
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes TBL_102.TITEL_ID values through three filters, each keeping only IDs with no match in
    ''' one more column: TBL_503.TITEL_ID, then TBL_503.COVERTITEL_ID, then TBL_502.TITEL_ID. For
    ''' example, suppose the first query returns 5, 7 and 9, 7 appears as a COVERTITEL_ID and 9
    ''' appears in TBL_502.TITEL_ID. Then only 5 is reported or deleted. The result goes to lblTitle
    ''' and pbTitle.
    ''' </summary>
    Public Sub subLocalCheckOrDeleteUnusedAttributesTitles(ByVal _Action As EnumAttributeAction)

        Dim strSql As String
        Dim strOutput As String
        Dim lstIDs As New List(Of Integer)
        Dim qryOutputDataSet As New qryOutputDataSet

        ' Both this form and the Frm_000 default instance show the wait cursor, and both are set
        ' back to the arrow only at the end of the method.
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' The LEFT JOIN keeps every TBL_102 row, and the IS NULL test on the joined column keeps
        ' only rows with no matching TBL_503 row, which gives the first candidate list.
        strSql = "SELECT TBL_102.TITEL_ID FROM TBL_102 LEFT JOIN TBL_503 ON TBL_102.TITEL_ID = TBL_503.TITEL_ID WHERE TBL_503.TITEL_ID IS NULL;"
        qryOutputDataSet = qryGetDataSet(strSql, blConnectStatus, pub_DB_Server_Type, "Not specified")
        ' Rows are read only on Success. Failed, ConnectionLost and SuccessWithInfo leave lstIDs
        ' empty, which skips every later filter, so the method reports zero unused items.
        Select Case qryOutputDataSet.intReturnvalue
            Case clsDBConnectie.enmSQLReturnCode.Failed
            Case clsDBConnectie.enmSQLReturnCode.Success
                If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each drDataRows As DataRow In qryOutputDataSet.dsResults.Tables(0).Rows
                        ' CInt turns each column value into an Integer so the IDs can later be
                        ' joined into IN lists as plain numbers.
                        lstIDs.Add(CInt(drDataRows("TITEL_ID")))
                    Next
                End If
                ' The IDs are already copied into lstIDs, so the DataSet is no longer needed.
                qryOutputDataSet.dsResults.Dispose()
            Case clsDBConnectie.enmSQLReturnCode.ConnectionLost
                ' Records the lost connection in the shared flag; the method still carries on and
                ' reports based on the empty list.
                blDatabaseConnectionLost = True
            Case clsDBConnectie.enmSQLReturnCode.SuccessWithInfo
        End Select

        ' 
        ' Cover title could be an original version or an unused version so if a TBL_102.TITEL_ID is not being used in TBL_503.TITEL_ID make sure it is not 
        ' being used as TBL_503.COVERTITEL_ID either.
        '
        If lstIDs.Count > 0 Then
            ' Builds the IN list from the current candidates, so the query tests only IDs that
            ' passed the first filter; for example, 4, 9 and 12 give IN (4,9,12). The Count > 0
            ' guard above keeps the list from being empty, because IN () would not be valid SQL.
            strSql = "SELECT TBL_102.TITEL_ID FROM TBL_102 LEFT JOIN TBL_503 ON TBL_102.TITEL_ID = TBL_503.COVERTITEL_ID  WHERE TBL_503.COVERTITEL_ID IS NULL AND TBL_102.TITEL_ID IN (" & String.Join(",", lstIDs.ToArray) & ");"
            ' The list is replaced, not appended to, so after this query it holds only IDs that
            ' passed both filters. If this query does not succeed, the list stays empty and
            ' nothing is reported as unused.
            lstIDs = New List(Of Integer)
            qryOutputDataSet = New qryOutputDataSet
            qryOutputDataSet = qryGetDataSet(strSql, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryOutputDataSet.intReturnvalue
                Case clsDBConnectie.enmSQLReturnCode.Failed
                Case clsDBConnectie.enmSQLReturnCode.Success
                    If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each drDataRows As DataRow In qryOutputDataSet.dsResults.Tables(0).Rows
                            lstIDs.Add(CInt(drDataRows("TITEL_ID")))
                        Next
                    End If
                    qryOutputDataSet.dsResults.Dispose()
                Case clsDBConnectie.enmSQLReturnCode.ConnectionLost
                    blDatabaseConnectionLost = True
                Case clsDBConnectie.enmSQLReturnCode.SuccessWithInfo
            End Select

        End If

        '
        ' Original title could be used as a cover title but if TBL_102.TITEL_ID is not being used as TBL_502.TITEL_ID
        '

        If lstIDs.Count > 0 Then
            ' The third filter runs on the IDs that passed the COVERTITEL_ID step, so only IDs
            ' absent from all three columns remain.
            strSql = "SELECT TBL_102.TITEL_ID FROM TBL_102 LEFT JOIN TBL_502 ON TBL_102.TITEL_ID = TBL_502.TITEL_ID  WHERE TBL_502.TITEL_ID IS NULL AND TBL_102.TITEL_ID IN (" & String.Join(",", lstIDs.ToArray) & ");"
            lstIDs = New List(Of Integer)
            qryOutputDataSet = New qryOutputDataSet
            qryOutputDataSet = qryGetDataSet(strSql, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryOutputDataSet.intReturnvalue
                Case clsDBConnectie.enmSQLReturnCode.Failed
                Case clsDBConnectie.enmSQLReturnCode.Success
                    If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each drDataRows As DataRow In qryOutputDataSet.dsResults.Tables(0).Rows
                            lstIDs.Add(CInt(drDataRows("TITEL_ID")))
                        Next
                    End If
                    qryOutputDataSet.dsResults.Dispose()
                Case clsDBConnectie.enmSQLReturnCode.ConnectionLost
                    blDatabaseConnectionLost = True
                Case clsDBConnectie.enmSQLReturnCode.SuccessWithInfo
            End Select
        End If

        ' At this point lstIDs holds the final candidates. DELETE removes them and reports how
        ' many; CHECK only reports them.
        If _Action = EnumAttributeAction.DELETE Then
            If lstIDs.Count > 0 Then
                pbTitle.Image = My.Resources.MessageboxIconInformation
                ' One statement removes all the final IDs at once; for example, IDs 5 and 9 give
                ' WHERE TBL_102.TITEL_ID IN (5,9).
                strSql = "DELETE TBL_102.* FROM TBL_102 WHERE TBL_102.TITEL_ID IN (" & String.Join(",", lstIDs.ToArray) & ");"
                qryRunSQL(strSql, pub_DB_Server_Type, "Frm_351.subLocalDeleteUnusedAttributesTitles")
                ' The count shown comes from lstIDs, not from anything returned by qryRunSQL, so
                ' it is the number of IDs sent to the delete.
                If lstIDs.Count = 1 Then
                    strOutput = "1 ongebruikte titel verwijderd."
                Else
                    strOutput = lstIDs.Count & " ongebruikte titels verwijderd."
                End If
            Else
                ' With no candidates, no DELETE is run, and the green check mark shows that
                ' nothing was left to remove.
                pbTitle.Image = My.Resources.check_mark_green
                strOutput = "0 ongebruikte titels verwijderd."
            End If
        ElseIf _Action = EnumAttributeAction.CHECK Then
            ' There are three message forms: none, exactly one with singular wording, and a plural
            ' text with the count built in; for example, 3 gives "Er zijn 3 ongebruikte titels."
            If lstIDs.Count = 0 Then
                pbTitle.Image = My.Resources.check_mark_green
                strOutput = "Er zijn geen ongebruikte titels."
            ElseIf lstIDs.Count = 1 Then
                pbTitle.Image = My.Resources.MessageboxIconInformation
                strOutput = "Er is 1 ongebruikte titel."
            Else
                pbTitle.Image = My.Resources.MessageboxIconInformation
                strOutput = "Er zijn " & lstIDs.Count & " ongebruikte titels."
            End If
        End If

        ' pbTitle is made visible here, after its image was chosen above, so the icon appears
        ' together with the text.
        lblTitle.Text = strOutput
        pbTitle.Visible = True
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Uses the same narrowing as the title method, with two filters on KWALITEIT_ID: first TBL_106
    ''' rows with no TBL_502 match, then those of the remaining IDs with no TBL_503 match. For
    ''' example, if the first query returns 2 and 6 and 6 is used in TBL_503, only 2 is reported or
    ''' deleted. The result goes to lblQuality and pbQuality.
    ''' </summary>
    Public Sub subLocalCheckOrDeleteUnusedAttributesQuality(ByVal _Action As EnumAttributeAction)

        Dim strSql As String
        Dim strOutput As String
        Dim lstIDs As New List(Of Integer)
        Dim qryOutputDataSet As New qryOutputDataSet

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' First filter: the LEFT JOIN with IS NULL keeps TBL_106 rows that no TBL_502 row points
        ' to.
        strSql = "SELECT TBL_106.KWALITEIT_ID FROM TBL_106 LEFT JOIN TBL_502 ON TBL_106.KWALITEIT_ID = TBL_502.KWALITEIT_ID WHERE TBL_502.KWALITEIT_ID IS NULL;"
        qryOutputDataSet = qryGetDataSet(strSql, blConnectStatus, pub_DB_Server_Type, "Not specified")
        ' As in the title method, only Success fills the list; any other return code leaves it
        ' empty and skips the second filter.
        Select Case qryOutputDataSet.intReturnvalue
            Case clsDBConnectie.enmSQLReturnCode.Failed
            Case clsDBConnectie.enmSQLReturnCode.Success
                If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each drDataRows As DataRow In qryOutputDataSet.dsResults.Tables(0).Rows
                        lstIDs.Add(CInt(drDataRows("KWALITEIT_ID")))
                    Next
                End If
                qryOutputDataSet.dsResults.Dispose()
            Case clsDBConnectie.enmSQLReturnCode.ConnectionLost
                blDatabaseConnectionLost = True
            Case clsDBConnectie.enmSQLReturnCode.SuccessWithInfo
        End Select
        '
        ' If TBL_106.KWALITEIT_ID is not used in TBL_502.KWALITEIT_ID make sure it is not used in TBL_503.KWALITEIT_ID
        '
        If lstIDs.Count > 0 Then
            ' The second filter runs only on the IDs found above, and the Count > 0 guard keeps
            ' the IN list from being empty.
            strSql = "SELECT TBL_106.KWALITEIT_ID FROM TBL_106 LEFT JOIN TBL_503 ON TBL_106.KWALITEIT_ID = TBL_503.KWALITEIT_ID  WHERE TBL_503.KWALITEIT_ID IS NULL AND TBL_106.KWALITEIT_ID IN (" & String.Join(",", lstIDs.ToArray) & ");"
            ' Because the list is replaced, a second query that does not succeed gives zero
            ' candidates instead of reusing the first-stage IDs.
            lstIDs = New List(Of Integer)
            qryOutputDataSet = New qryOutputDataSet
            qryOutputDataSet = qryGetDataSet(strSql, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryOutputDataSet.intReturnvalue
                Case clsDBConnectie.enmSQLReturnCode.Failed
                Case clsDBConnectie.enmSQLReturnCode.Success
                    If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each drDataRows As DataRow In qryOutputDataSet.dsResults.Tables(0).Rows
                            lstIDs.Add(CInt(drDataRows("KWALITEIT_ID")))
                        Next
                    End If
                    qryOutputDataSet.dsResults.Dispose()
                Case clsDBConnectie.enmSQLReturnCode.ConnectionLost
                    blDatabaseConnectionLost = True
                Case clsDBConnectie.enmSQLReturnCode.SuccessWithInfo
            End Select

        End If

        If _Action = EnumAttributeAction.DELETE Then
            If lstIDs.Count > 0 Then
                pbQuality.Image = My.Resources.MessageboxIconInformation
                ' Removes every KWALITEIT_ID that passed both filters in one statement.
                strSql = "DELETE TBL_106.* FROM TBL_106 WHERE TBL_106.KWALITEIT_ID IN (" & String.Join(",", lstIDs.ToArray) & ");"
                qryRunSQL(strSql, pub_DB_Server_Type, "Frm_351.subLocalDeleteUnusedAttributesQuality")
                If lstIDs.Count = 1 Then
                    strOutput = "1 ongebruikte kwaliteit verwijderd."
                Else
                    strOutput = lstIDs.Count & " ongebruikte kwaliteiten verwijderd."
                End If
            Else
                pbQuality.Image = My.Resources.check_mark_green
                strOutput = "0 ongebruikte kwaliteiten verwijderd."
            End If
        ElseIf _Action = EnumAttributeAction.CHECK Then
            ' The green check mark is used only for zero; one or more gives the information icon.
            If lstIDs.Count = 0 Then
                pbQuality.Image = My.Resources.check_mark_green
                strOutput = "Er zijn geen ongebruikte kwaliteiten."
            ElseIf lstIDs.Count = 1 Then
                pbQuality.Image = My.Resources.MessageboxIconInformation
                strOutput = "Er is 1 ongebruikte kwaliteit."
            Else
                pbQuality.Image = My.Resources.MessageboxIconInformation
                strOutput = "Er zijn " & lstIDs.Count & " ongebruikte kwaliteiten."
            End If
        End If

        ' The label and picture box are the quality-specific controls, so running this method
        ' leaves the other attribute results on the form unchanged.
        lblQuality.Text = strOutput
        pbQuality.Visible = True
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Checks TBL_113.UITVOERING_ID against TBL_502 and then TBL_503 using the same two-step
    ''' narrowing, and reports or deletes what remains through lblVersion and pbVersion.
    ''' </summary>
    Public Sub subLocalCheckOrDeleteUnusedAttributesVersion(ByVal _Action As EnumAttributeAction)

        Dim strSql As String
        Dim strOutput As String
        Dim lstIDs As New List(Of Integer)
        Dim qryOutputDataSet As New qryOutputDataSet

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' First filter: TBL_113 rows whose UITVOERING_ID has no matching TBL_502 row.
        strSql = "SELECT TBL_113.UITVOERING_ID FROM TBL_113 LEFT JOIN TBL_502 ON TBL_113.UITVOERING_ID = TBL_502.UITVOERING_ID WHERE TBL_502.UITVOERING_ID IS NULL;"
        qryOutputDataSet = qryGetDataSet(strSql, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case qryOutputDataSet.intReturnvalue
            Case clsDBConnectie.enmSQLReturnCode.Failed
            Case clsDBConnectie.enmSQLReturnCode.Success
                If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each drDataRows As DataRow In qryOutputDataSet.dsResults.Tables(0).Rows
                        lstIDs.Add(CInt(drDataRows("UITVOERING_ID")))
                    Next
                End If
                qryOutputDataSet.dsResults.Dispose()
            Case clsDBConnectie.enmSQLReturnCode.ConnectionLost
                blDatabaseConnectionLost = True
            Case clsDBConnectie.enmSQLReturnCode.SuccessWithInfo
        End Select
        '
        ' If TBL_113.UITVOERING_ID is not used in TBL_502.UITVOERING_ID make sure it is not used in TBL_503.UITVOERING_ID
        '
        If lstIDs.Count > 0 Then
            ' Narrows the first-stage IDs to those also absent from TBL_503.UITVOERING_ID, so an
            ' ID must be unused in both tables to remain.
            strSql = "SELECT TBL_113.UITVOERING_ID FROM TBL_113 LEFT JOIN TBL_503 ON TBL_113.UITVOERING_ID = TBL_503.UITVOERING_ID  WHERE TBL_503.UITVOERING_ID IS NULL AND TBL_113.UITVOERING_ID IN (" & String.Join(",", lstIDs.ToArray) & ");"
            lstIDs = New List(Of Integer)
            qryOutputDataSet = New qryOutputDataSet
            qryOutputDataSet = qryGetDataSet(strSql, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryOutputDataSet.intReturnvalue
                Case clsDBConnectie.enmSQLReturnCode.Failed
                Case clsDBConnectie.enmSQLReturnCode.Success
                    If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each drDataRows As DataRow In qryOutputDataSet.dsResults.Tables(0).Rows
                            lstIDs.Add(CInt(drDataRows("UITVOERING_ID")))
                        Next
                    End If
                    qryOutputDataSet.dsResults.Dispose()
                Case clsDBConnectie.enmSQLReturnCode.ConnectionLost
                    blDatabaseConnectionLost = True
                Case clsDBConnectie.enmSQLReturnCode.SuccessWithInfo
            End Select

        End If

        If _Action = EnumAttributeAction.DELETE Then
            If lstIDs.Count > 0 Then
                pbVersion.Image = My.Resources.MessageboxIconInformation
                ' Deletes the remaining IDs; for example, a final list of 8 and 11 gives IN (8,11)
                ' and the plural message with count 2.
                strSql = "DELETE TBL_113.* FROM TBL_113 WHERE TBL_113.UITVOERING_ID IN (" & String.Join(",", lstIDs.ToArray) & ");"
                qryRunSQL(strSql, pub_DB_Server_Type, "Frm_351.subLocalDeleteUnusedAttributesVersion")
                If lstIDs.Count = 1 Then
                    strOutput = "1 ongebruikte uitvoering verwijderd."
                Else
                    strOutput = lstIDs.Count & " ongebruikte uitvoeringen verwijderd."
                End If
            Else
                pbVersion.Image = My.Resources.check_mark_green
                strOutput = "0 ongebruikte uitvoeringen verwijderd."
            End If
        ElseIf _Action = EnumAttributeAction.CHECK Then
            ' The CHECK branch runs no statement; it only turns the count into one of three
            ' messages and picks the icon.
            If lstIDs.Count = 0 Then
                pbVersion.Image = My.Resources.check_mark_green
                strOutput = "Er zijn geen ongebruikte uitvoeringen."
            ElseIf lstIDs.Count = 1 Then
                pbVersion.Image = My.Resources.MessageboxIconInformation
                strOutput = "Er is 1 ongebruikte uitvoering."
            Else
                pbVersion.Image = My.Resources.MessageboxIconInformation
                strOutput = "Er zijn " & lstIDs.Count & " ongebruikte uitvoeringen."
            End If
        End If

        lblVersion.Text = strOutput
        pbVersion.Visible = True
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' This is the only method here with three filters on the same column name: TBL_108.TAAL_ID
    ''' must be absent from TBL_501, then TBL_502, then TBL_503. Each stage runs only while the list
    ''' is not empty, so an ID found in TBL_501 is never tested against the later tables. The result
    ''' goes to lblLanguage and pbLanguage.
    ''' </summary>
    Public Sub subLocalCheckOrDeleteUnusedAttributesLanguage(ByVal _Action As EnumAttributeAction)

        Dim strSql As String
        Dim strOutput As String
        Dim lstIDs As New List(Of Integer)
        Dim qryOutputDataSet As New qryOutputDataSet

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' First filter: TBL_108 rows with no matching TBL_501 row.
        strSql = "SELECT TBL_108.TAAL_ID FROM TBL_108 LEFT JOIN TBL_501 ON TBL_108.TAAL_ID = TBL_501.TAAL_ID WHERE TBL_501.TAAL_ID IS NULL;"
        qryOutputDataSet = qryGetDataSet(strSql, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case qryOutputDataSet.intReturnvalue
            Case clsDBConnectie.enmSQLReturnCode.Failed
            Case clsDBConnectie.enmSQLReturnCode.Success
                If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each drDataRows As DataRow In qryOutputDataSet.dsResults.Tables(0).Rows
                        lstIDs.Add(CInt(drDataRows("TAAL_ID")))
                    Next
                End If
                qryOutputDataSet.dsResults.Dispose()
            Case clsDBConnectie.enmSQLReturnCode.ConnectionLost
                blDatabaseConnectionLost = True
            Case clsDBConnectie.enmSQLReturnCode.SuccessWithInfo
        End Select
        '
        ' If TBL_108.TAAL_ID is not used in TBL_501.TAAL_ID, make sure it is not being used in TBL_502.TAAL_ID
        '
        If lstIDs.Count > 0 Then
            ' Second filter, limited by the IN list to IDs already absent from TBL_501.
            strSql = "SELECT TBL_108.TAAL_ID FROM TBL_108 LEFT JOIN TBL_502 ON TBL_108.TAAL_ID = TBL_502.TAAL_ID  WHERE TBL_502.TAAL_ID IS NULL AND TBL_108.TAAL_ID IN (" & String.Join(",", lstIDs.ToArray) & ");"
            lstIDs = New List(Of Integer)
            qryOutputDataSet = New qryOutputDataSet
            qryOutputDataSet = qryGetDataSet(strSql, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryOutputDataSet.intReturnvalue
                Case clsDBConnectie.enmSQLReturnCode.Failed
                Case clsDBConnectie.enmSQLReturnCode.Success
                    If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each drDataRows As DataRow In qryOutputDataSet.dsResults.Tables(0).Rows
                            lstIDs.Add(CInt(drDataRows("TAAL_ID")))
                        Next
                    End If
                    qryOutputDataSet.dsResults.Dispose()
                Case clsDBConnectie.enmSQLReturnCode.ConnectionLost
                    blDatabaseConnectionLost = True
                Case clsDBConnectie.enmSQLReturnCode.SuccessWithInfo
            End Select

        End If

        ' Third filter: the same test against TBL_503, applied to the IDs that are still left, so
        ' a language must be absent from all three tables.
        If lstIDs.Count > 0 Then
            strSql = "SELECT TBL_108.TAAL_ID FROM TBL_108 LEFT JOIN TBL_503 ON TBL_108.TAAL_ID = TBL_503.TAAL_ID  WHERE TBL_503.TAAL_ID IS NULL AND TBL_108.TAAL_ID IN (" & String.Join(",", lstIDs.ToArray) & ");"
            ' Replacing the list again means only IDs returned by this last query reach the report
            ' or delete.
            lstIDs = New List(Of Integer)
            qryOutputDataSet = New qryOutputDataSet
            qryOutputDataSet = qryGetDataSet(strSql, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryOutputDataSet.intReturnvalue
                Case clsDBConnectie.enmSQLReturnCode.Failed
                Case clsDBConnectie.enmSQLReturnCode.Success
                    If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each drDataRows As DataRow In qryOutputDataSet.dsResults.Tables(0).Rows
                            lstIDs.Add(CInt(drDataRows("TAAL_ID")))
                        Next
                    End If
                    qryOutputDataSet.dsResults.Dispose()
                Case clsDBConnectie.enmSQLReturnCode.ConnectionLost
                    blDatabaseConnectionLost = True
                Case clsDBConnectie.enmSQLReturnCode.SuccessWithInfo
            End Select

        End If

        If _Action = EnumAttributeAction.DELETE Then
            If lstIDs.Count > 0 Then
                pbLanguage.Image = My.Resources.MessageboxIconInformation
                ' Removes all TAAL_ID values that passed the three filters in one statement.
                strSql = "DELETE TBL_108.* FROM TBL_108 WHERE TBL_108.TAAL_ID IN (" & String.Join(",", lstIDs.ToArray) & ");"
                qryRunSQL(strSql, pub_DB_Server_Type, "Frm_351.subLocalDeleteUnusedAttributesLanguage")
                If lstIDs.Count = 1 Then
                    strOutput = "1 ongebruikte taal verwijderd."
                Else
                    strOutput = lstIDs.Count & " ongebruikte talen verwijderd."
                End If
            Else
                pbLanguage.Image = My.Resources.check_mark_green
                strOutput = "0 ongebruikte talen verwijderd."
            End If
        ElseIf _Action = EnumAttributeAction.CHECK Then
            ' Zero gives the green check mark, one gives the singular text, and any higher count
            ' is put into the plural text.
            If lstIDs.Count = 0 Then
                pbLanguage.Image = My.Resources.check_mark_green
                strOutput = "Er zijn geen ongebruikte talen."
            ElseIf lstIDs.Count = 1 Then
                pbLanguage.Image = My.Resources.MessageboxIconInformation
                strOutput = "Er is 1 ongebruikte taal."
            Else
                pbLanguage.Image = My.Resources.MessageboxIconInformation
                strOutput = "Er zijn " & lstIDs.Count & " ongebruikte talen."
            End If
        End If

        lblLanguage.Text = strOutput
        pbLanguage.Visible = True
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Unlike the other methods, a single query decides the result here: any
    ''' TBL_112.MUZIEKUITGEVER_ID with no matching TBL_503 row is reported or deleted, with no
    ''' further filter. The result goes to lblPublisher and pbPublisher.
    ''' </summary>
    Public Sub subLocalCheckOrDeleteUnusedAttributesPublisher(ByVal _Action As EnumAttributeAction)

        Dim strSql As String
        Dim strOutput As String
        Dim lstIDs As New List(Of Integer)
        Dim qryOutputDataSet As New qryOutputDataSet

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' The LEFT JOIN with IS NULL keeps TBL_112 rows that no TBL_503 row points to.
        strSql = "SELECT TBL_112.MUZIEKUITGEVER_ID FROM TBL_112 LEFT JOIN TBL_503 ON TBL_112.MUZIEKUITGEVER_ID = TBL_503.MUZIEKUITGEVER_ID WHERE TBL_503.MUZIEKUITGEVER_ID IS NULL;"
        qryOutputDataSet = qryGetDataSet(strSql, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case qryOutputDataSet.intReturnvalue
            Case clsDBConnectie.enmSQLReturnCode.Failed
            Case clsDBConnectie.enmSQLReturnCode.Success
                If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each drDataRows As DataRow In qryOutputDataSet.dsResults.Tables(0).Rows
                        lstIDs.Add(CInt(drDataRows("MUZIEKUITGEVER_ID")))
                    Next
                End If
                qryOutputDataSet.dsResults.Dispose()
            Case clsDBConnectie.enmSQLReturnCode.ConnectionLost
                blDatabaseConnectionLost = True
            Case clsDBConnectie.enmSQLReturnCode.SuccessWithInfo
        End Select

        ' lstIDs comes straight from the single query. If that query does not succeed, the count
        ' is zero, and for DELETE no statement is run.
        If _Action = EnumAttributeAction.DELETE Then
            If lstIDs.Count > 0 Then
                pbPublisher.Image = My.Resources.MessageboxIconInformation
                ' Deletes every MUZIEKUITGEVER_ID found above; for example, 3 and 14 give IN
                ' (3,14).
                strSql = "DELETE TBL_112.* FROM TBL_112 WHERE TBL_112.MUZIEKUITGEVER_ID IN (" & String.Join(",", lstIDs.ToArray) & ");"
                qryRunSQL(strSql, pub_DB_Server_Type, "Frm_351.subLocalDeleteUnusedAttributesPublisher")
                If lstIDs.Count = 1 Then
                    strOutput = "1 ongebruikte muziekuitgever verwijderd."
                Else
                    strOutput = lstIDs.Count & " ongebruikte muziekuitgevers verwijderd."
                End If
            Else
                pbPublisher.Image = My.Resources.check_mark_green
                strOutput = "0 ongebruikte muziekuitgevers verwijderd."
            End If
        ElseIf _Action = EnumAttributeAction.CHECK Then
            If lstIDs.Count = 0 Then
                pbPublisher.Image = My.Resources.check_mark_green
                strOutput = "Er zijn geen ongebruikte muziekuitgevers."
            ElseIf lstIDs.Count = 1 Then
                pbPublisher.Image = My.Resources.MessageboxIconInformation
                strOutput = "Er is 1 ongebruikte muziekuitgever."
            Else
                pbPublisher.Image = My.Resources.MessageboxIconInformation
                strOutput = "Er zijn " & lstIDs.Count & " ongebruikte muziekuitgevers."
            End If
        End If

        ' The publisher text and icon appear only after the action branch has chosen them.
        lblPublisher.Text = strOutput
        pbPublisher.Visible = True
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

End Class
