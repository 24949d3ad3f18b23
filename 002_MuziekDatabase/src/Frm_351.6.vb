' Finds rows in five tables that no linking table references, and either counts them or deletes
' them, depending on the EnumAttributeAction passed in. Each method builds its candidate list in
' stages. The first LEFT JOIN ... IS NULL query collects IDs missing from one linking table, and
' each later query keeps only those IDs that are also missing from the next table, passing the
' current list back through an IN clause. The final list drives either one DELETE through
' qryRunSQL or a count, and the method writes a Dutch message to its own label and shows an icon
' in its own picture box. A lost connection sets the shared blDatabaseConnectionLost flag, and
' every query uses the shared blConnectStatus and pub_DB_Server_Type.
Partial Public Class Frm_351
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds film IDs in TBL_111 that neither TBL_502 nor TBL_503 references, then deletes them or
    ''' only counts them. It is the only method here with a failure flag. A failed first query
    ''' leaves the list empty, so the second stage and any DELETE are skipped, and a DELETE runs
    ''' only when both queries succeeded.
    ''' </summary>
    Public Sub subLocalCheckOrDeleteUnusedAttributesFilm(ByVal _Action As EnumAttributeAction)
        Dim strQuery As String
        Dim drResult As DataRow
        Dim lngUnusedAttributes As New List(Of Integer)
        Dim dsOutput As New qryOutputDataSet
        ' Set by either query when it fails or is rejected.
        Dim blQueryFailed As Boolean = False

        Dim strReturnMessage As String

        ' This form and Frm_000 both show the wait cursor until the end of the method, where both
        ' are set back to the arrow.
        Me.Cursor = Cursors.WaitCursor
        My.Forms.Frm_000.Cursor = Cursors.WaitCursor

        'Search for films that are not linked to a title
        strQuery = "SELECT TBL_111.FILM_ID FROM TBL_111 LEFT JOIN TBL_502 ON TBL_111.FILM_ID = TBL_502.FILM_ID WHERE TBL_502.FILM_ID IS NULL;"
        ' qryGetDataSet returns a wrapper whose intReturnvalue selects the branch below. Only the
        ' success branch reads the rows and disposes dsResults.
        dsOutput = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case dsOutput.intReturnvalue
            Case qryGetDataSetResult.Succes
                If dsOutput.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each drResult In dsOutput.dsResults.Tables(0).Rows

                        ' The ! operator reads the FILM_ID column by name. Each ID is kept as an
                        ' Integer so the list can later be joined into an IN clause.
                        lngUnusedAttributes.Add(CType(drResult!FILM_ID, Integer))
                    Next
                End If
                ' Disposed only after every ID has been copied into the list, which holds plain
                ' integers and no longer needs the rows.
                dsOutput.dsResults.Dispose()

            ' The lost connection is recorded in a flag kept outside this method. The method
            ' carries on, and the report at the end shows that the check failed.
            Case qryGetDataSetResult.ConnectToDBLost
                blDatabaseConnectionLost = True
                blQueryFailed = True

            ' A rejected query leaves the list as it is, and the report at the end shows that the
            ' check failed.
            Case qryGetDataSetResult.Rejected
                blQueryFailed = True

        End Select

        'Search for films that are not linked to a source
        If lngUnusedAttributes.Count > 0 Then
            ' The second stage runs only when the first found candidates, which also keeps the IN
            ' clause from being empty. Example: if the first query returns 4, 7 and 9, String.Join
            ' gives "4,7,9". If only 7 has no TBL_503 row, the list becomes just 7.
            strQuery = "SELECT TBL_111.FILM_ID FROM TBL_111 LEFT JOIN TBL_503 ON TBL_111.FILM_ID = TBL_503.FILM_ID " &
                       " WHERE TBL_503.FILM_ID IS NULL AND TBL_111.FILM_ID IN (" & String.Join(",", lngUnusedAttributes.ToArray) & ");"
            ' The list is replaced before the query runs. If this query fails or is rejected, the
            ' list stays empty, so nothing is deleted, and the report at the end shows that the
            ' check failed.
            lngUnusedAttributes = New List(Of Integer)
            dsOutput = New qryOutputDataSet
            dsOutput = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case dsOutput.intReturnvalue
                Case qryGetDataSetResult.Succes
                    If dsOutput.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each drResult In dsOutput.dsResults.Tables(0).Rows

                            lngUnusedAttributes.Add(CType(drResult!FILM_ID, Integer))
                        Next
                    End If
                    dsOutput.dsResults.Dispose()

                Case qryGetDataSetResult.ConnectToDBLost
                    blDatabaseConnectionLost = True
                    blQueryFailed = True

                Case qryGetDataSetResult.Rejected
                    blQueryFailed = True

            End Select
        End If

        ' Only DELETE and CHECK are handled. Any other action leaves strReturnMessage unassigned
        ' unless a query failed.
        If _Action = EnumAttributeAction.DELETE Then
            If lngUnusedAttributes.Count > 0 Then
                pbFilm.Image = My.Resources.Resources.MessageboxIconInformation

                ' One statement removes every ID in the final list. With the example above, it
                ' deletes only film 7.
                strQuery = "DELETE TBL_111.* FROM TBL_111 WHERE TBL_111.FILM_ID IN (" & String.Join(",", lngUnusedAttributes.ToArray) & ");"
                qryRunSQL(strQuery, pub_DB_Server_Type, "Frm_351.subLocalDeleteUnusedAttributesFilm")

                ' The count in the message is the size of the list, not a count returned by the
                ' delete. A count of 1 gets the singular wording.
                If lngUnusedAttributes.Count = 1 Then
                    strReturnMessage = "1 ongebruikte film verwijderd."
                Else
                    strReturnMessage = lngUnusedAttributes.Count & " ongebruikte films verwijderd."
                End If
            Else
                pbFilm.Image = My.Resources.Resources.check_mark_green
                strReturnMessage = "0 ongebruikte films verwijderd."
            End If
        ElseIf _Action = EnumAttributeAction.CHECK Then
            If lngUnusedAttributes.Count = 0 Then
                pbFilm.Image = My.Resources.Resources.check_mark_green
                strReturnMessage = "Er zijn geen ongebruikte films."
            ElseIf lngUnusedAttributes.Count = 1 Then
                pbFilm.Image = My.Resources.Resources.MessageboxIconInformation
                strReturnMessage = "Er is 1 ongebruikte film."
            Else
                pbFilm.Image = My.Resources.Resources.MessageboxIconInformation
                strReturnMessage = "Er zijn " & lngUnusedAttributes.Count & " ongebruikte films."
            End If
        End If

        ' Checked after the action branch, so a failure replaces the message and icon that were
        ' chosen from the count.
        If blQueryFailed Then
            pbFilm.Image = My.Resources.Resources.MessageboxIconInformation
            strReturnMessage = "Controle op ongebruikte films mislukt."
        End If

        ' The label and icon are set for both actions. The information icon means candidates were
        ' found or deleted, or a query failed, and the green check means none were.
        lblFilm.Text = strReturnMessage
        pbFilm.Visible = True

        Me.Cursor = Cursors.Arrow
        My.Forms.Frm_000.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Finds composer IDs in TBL_103 with no row in TBL_503 using a single query, and times the
    ''' whole method for the log. A rejected query adds nothing and sets no flag, so it is reported
    ''' the same way as finding no unused composers.
    ''' </summary>
    Public Sub subLocalCheckOrDeleteUnusedAttributesComposer(ByVal _Action As EnumAttributeAction)
        Dim strQuery As String
        Dim drResult As DataRow
        Dim lngUnusedAttributes As New List(Of Integer)
        Dim dsOutput As New qryOutputDataSet

        Dim strReturnMessage As String

        ' Started before any query, so the logged time covers the query, the delete and the label
        ' update.
        Dim objWatch As New Stopwatch
        objWatch.Start()

        Me.Cursor = Cursors.WaitCursor
        My.Forms.Frm_000.Cursor = Cursors.WaitCursor

        strQuery = "SELECT TBL_103.COMPONIST_ID FROM TBL_103 LEFT JOIN TBL_503 ON TBL_103.COMPONIST_ID = TBL_503.COMPONIST_ID WHERE TBL_503.COMPONIST_ID IS NULL;"
        dsOutput = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case dsOutput.intReturnvalue
            Case qryGetDataSetResult.Succes
                If dsOutput.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each drResult In dsOutput.dsResults.Tables(0).Rows

                        ' Each COMPONIST_ID becomes one entry. The list is both the IN clause of
                        ' the delete and the count in the message.
                        lngUnusedAttributes.Add(CType(drResult!COMPONIST_ID, Integer))
                    Next
                End If
                dsOutput.dsResults.Dispose()

            ' A lost connection is recorded in the shared flag. The list stays empty, so no delete
            ' runs and the message reports none.
            Case qryGetDataSetResult.ConnectToDBLost
                blDatabaseConnectionLost = True

            ' Rejected has no statements, so the method continues with an empty list.
            Case qryGetDataSetResult.Rejected

        End Select

        If _Action = EnumAttributeAction.DELETE Then
            If lngUnusedAttributes.Count > 0 Then
                pbComposer.Image = My.Resources.Resources.MessageboxIconInformation

                ' Every listed ID is removed in one statement. The list comes from the single
                ' query above, with no narrowing stage.
                strQuery = "DELETE TBL_103.* FROM TBL_103 WHERE TBL_103.COMPONIST_ID IN (" & String.Join(",", lngUnusedAttributes.ToArray) & ");"
                qryRunSQL(strQuery, pub_DB_Server_Type, "Frm_351.subLocalDeleteUnusedAttributesComposer")

                ' The singular message is used for exactly one row. Any other count, which here is
                ' always above one, uses the plural text.
                If lngUnusedAttributes.Count = 1 Then
                    strReturnMessage = "1 ongebruikte componist verwijderd."
                Else
                    strReturnMessage = lngUnusedAttributes.Count & " ongebruikte componisten verwijderd."
                End If
            Else
                pbComposer.Image = My.Resources.Resources.check_mark_green
                strReturnMessage = "0 ongebruikte componisten verwijderd."
            End If
        ElseIf _Action = EnumAttributeAction.CHECK Then
            ' A count of zero shows the green check. Counts of one or more show the information
            ' icon with singular or plural wording.
            If lngUnusedAttributes.Count = 0 Then
                pbComposer.Image = My.Resources.Resources.check_mark_green
                strReturnMessage = "Er zijn geen ongebruikte componisten."
            ElseIf lngUnusedAttributes.Count = 1 Then
                pbComposer.Image = My.Resources.Resources.MessageboxIconInformation
                strReturnMessage = "Er is 1 ongebruikte componist."
            Else
                pbComposer.Image = My.Resources.Resources.MessageboxIconInformation
                strReturnMessage = "Er zijn " & lngUnusedAttributes.Count & " ongebruikte componisten."
            End If
        End If

        lblComposer.Text = strReturnMessage
        pbComposer.Visible = True

        objWatch.Stop()
        ' The elapsed milliseconds and the list count are logged for either action, including
        ' CHECK, where nothing was deleted.
        MuziekDatabase.Functions.ns_Functions.WriteToLog("", "Frm_351.subLocalDeleteUnusedAttributesComposer", CInt(objWatch.ElapsedMilliseconds), "Count of unused composers that are deleted: " & lngUnusedAttributes.Count & ".", False)

        Me.Cursor = Cursors.Arrow
        My.Forms.Frm_000.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Finds shop IDs in TBL_109 with no row in TBL_502 using a single query. Like the composer
    ''' method, it logs its elapsed time and count. A lost connection or a rejected query leaves the
    ''' list empty, so no delete runs.
    ''' </summary>
    Public Sub subLocalCheckOrDeleteUnusedAttributesShop(ByVal _Action As EnumAttributeAction)
        Dim strQuery As String
        Dim drResult As DataRow
        Dim lngUnusedAttributes As New List(Of Integer)
        Dim dsOutput As New qryOutputDataSet

        Dim strReturnMessage As String

        Dim objWatch As New Stopwatch
        objWatch.Start()

        Me.Cursor = Cursors.WaitCursor
        My.Forms.Frm_000.Cursor = Cursors.WaitCursor

        strQuery = "SELECT TBL_109.WINKEL_ID FROM TBL_109 LEFT JOIN TBL_502 ON TBL_109.WINKEL_ID = TBL_502.WINKEL_ID WHERE TBL_502.WINKEL_ID IS NULL;"
        dsOutput = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case dsOutput.intReturnvalue
            Case qryGetDataSetResult.Succes
                If dsOutput.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each drResult In dsOutput.dsResults.Tables(0).Rows

                        ' Each WINKEL_ID becomes one entry. The list later forms both the IN
                        ' clause of the delete and the count in the message.
                        lngUnusedAttributes.Add(CType(drResult!WINKEL_ID, Integer))
                    Next
                End If
                dsOutput.dsResults.Dispose()

            Case qryGetDataSetResult.ConnectToDBLost
                blDatabaseConnectionLost = True

            Case qryGetDataSetResult.Rejected

        End Select

        If _Action = EnumAttributeAction.DELETE Then
            If lngUnusedAttributes.Count > 0 Then
                pbShop.Image = My.Resources.Resources.MessageboxIconInformation

                ' All listed shops are removed at once. Because the list came from a successful
                ' query, every ID in it had no TBL_502 row when that query ran.
                strQuery = "DELETE TBL_109.* FROM TBL_109 WHERE TBL_109.WINKEL_ID IN (" & String.Join(",", lngUnusedAttributes.ToArray) & ");"
                qryRunSQL(strQuery, pub_DB_Server_Type, "Frm_351.subLocalDeleteUnusedAttributesShop")

                If lngUnusedAttributes.Count = 1 Then
                    strReturnMessage = "1 ongebruikte winkel verwijderd."
                Else
                    strReturnMessage = lngUnusedAttributes.Count & " ongebruikte winkels verwijderd."
                End If
            Else
                pbShop.Image = My.Resources.Resources.check_mark_green
                strReturnMessage = "0 ongebruikte winkels verwijderd."
            End If
        ElseIf _Action = EnumAttributeAction.CHECK Then
            If lngUnusedAttributes.Count = 0 Then
                pbShop.Image = My.Resources.Resources.check_mark_green
                strReturnMessage = "Er zijn geen ongebruikte winkels."
            ElseIf lngUnusedAttributes.Count = 1 Then
                pbShop.Image = My.Resources.Resources.MessageboxIconInformation
                strReturnMessage = "Er is 1 ongebruikte winkel."
            Else
                pbShop.Image = My.Resources.Resources.MessageboxIconInformation
                strReturnMessage = "Er zijn " & lngUnusedAttributes.Count & " ongebruikte winkels."
            End If
        End If

        lblShop.Text = strReturnMessage
        pbShop.Visible = True

        objWatch.Stop()
        ' Logged after the label is set, so the time includes the delete when one ran.
        MuziekDatabase.Functions.ns_Functions.WriteToLog("", "Frm_351.subLocalDeleteUnusedAttributesShop", CInt(objWatch.ElapsedMilliseconds), "Count of unused shops that are deleted: " & lngUnusedAttributes.Count & ".", False)

        Me.Cursor = Cursors.Arrow
        My.Forms.Frm_000.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Finds country IDs in TBL_107 that no row of TBL_501 uses as LAND_A_ID or LAND_B_ID and no
    ''' row of TBL_105 uses as COUNTRY_ID. Three queries run in turn, each restricted to the
    ''' survivors of the one before, so the final list holds only IDs missing from all three
    ''' references. There is no failure flag here, so a failed stage is reported like an empty
    ''' result.
    ''' </summary>
    Public Sub subLocalCheckOrDeleteUnusedAttributesCountry(ByVal _Action As EnumAttributeAction)
        Dim strQuery As String
        Dim drResult As DataRow
        Dim lngUnusedAttributes As New List(Of Integer)
        Dim dsOutput As New qryOutputDataSet

        Dim strReturnMessage As String

        Me.Cursor = Cursors.WaitCursor
        My.Forms.Frm_000.Cursor = Cursors.WaitCursor

        'Search for countries that are not linked as a country A
        strQuery = "SELECT TBL_107.LAND_ID FROM TBL_107 LEFT JOIN TBL_501 ON TBL_107.LAND_ID = TBL_501.LAND_A_ID WHERE TBL_501.LAND_A_ID IS NULL;"
        dsOutput = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case dsOutput.intReturnvalue
            Case qryGetDataSetResult.Succes
                If dsOutput.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each drResult In dsOutput.dsResults.Tables(0).Rows

                        ' The ! operator reads LAND_ID by name. Each ID is converted to Integer
                        ' for the IN clauses of the later stages.
                        lngUnusedAttributes.Add(CType(drResult!LAND_ID, Integer))
                    Next
                End If
                dsOutput.dsResults.Dispose()

            Case qryGetDataSetResult.ConnectToDBLost
                blDatabaseConnectionLost = True

            Case qryGetDataSetResult.Rejected

        End Select

        'Search for countries that are not linked as a country B
        If lngUnusedAttributes.Count > 0 Then
            ' Runs only if the first stage left candidates. The list is replaced before the query,
            ' so if the query fails or is rejected, the list stays empty and the third stage and
            ' any delete are skipped.
            strQuery = "SELECT TBL_107.LAND_ID FROM TBL_107 LEFT JOIN TBL_501 ON TBL_107.LAND_ID = TBL_501.LAND_B_ID WHERE TBL_501.LAND_B_ID IS NULL " &
                "AND TBL_107.LAND_ID IN (" & String.Join(",", lngUnusedAttributes.ToArray) & ");"
            lngUnusedAttributes = New List(Of Integer)
            dsOutput = New qryOutputDataSet
            dsOutput = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case dsOutput.intReturnvalue
                Case qryGetDataSetResult.Succes
                    If dsOutput.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each drResult In dsOutput.dsResults.Tables(0).Rows

                            lngUnusedAttributes.Add(CType(drResult!LAND_ID, Integer))
                        Next
                    End If
                    dsOutput.dsResults.Dispose()

                Case qryGetDataSetResult.ConnectToDBLost
                    blDatabaseConnectionLost = True

                Case qryGetDataSetResult.Rejected

            End Select
        End If

        If lngUnusedAttributes.Count > 0 Then
            ' Third stage: of the IDs unused as both country A and country B, it keeps those that
            ' TBL_105 does not reference as COUNTRY_ID. Example: candidates 2 and 5, with a
            ' TBL_105 row for 5, leave only 2.
            strQuery = "SELECT TBL_107.LAND_ID FROM TBL_107 LEFT JOIN TBL_105 ON TBL_107.LAND_ID = TBL_105.COUNTRY_ID WHERE TBL_105.COUNTRY_ID IS NULL " &
                "AND TBL_107.LAND_ID IN (" & String.Join(",", lngUnusedAttributes.ToArray) & ");"
            ' Cleared before the query for the same reason as in the second stage, so only IDs
            ' confirmed by this query can reach the delete.
            lngUnusedAttributes = New List(Of Integer)
            dsOutput = New qryOutputDataSet
            dsOutput = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case dsOutput.intReturnvalue
                Case qryGetDataSetResult.Succes
                    If dsOutput.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each drResult In dsOutput.dsResults.Tables(0).Rows

                            lngUnusedAttributes.Add(CType(drResult!LAND_ID, Integer))
                        Next
                    End If
                    dsOutput.dsResults.Dispose()

                Case qryGetDataSetResult.ConnectToDBLost
                    blDatabaseConnectionLost = True

                Case qryGetDataSetResult.Rejected

            End Select
        End If

        If _Action = EnumAttributeAction.DELETE Then
            If lngUnusedAttributes.Count > 0 Then
                pbCountry.Image = My.Resources.Resources.MessageboxIconInformation
                ' Deletes only the IDs that survived all three stages, for example just country 2
                ' from the case above.
                strQuery = "DELETE TBL_107.* FROM TBL_107 WHERE TBL_107.LAND_ID IN (" & String.Join(",", lngUnusedAttributes.ToArray) & ");"
                qryRunSQL(strQuery, pub_DB_Server_Type, "Frm_351.subLocalDeleteUnusedAttributesCountry")
                If lngUnusedAttributes.Count = 1 Then
                    strReturnMessage = "1 ongebruikt land verwijderd."
                Else
                    strReturnMessage = lngUnusedAttributes.Count & " ongebruikte landen verwijderd."
                End If
            Else
                pbCountry.Image = My.Resources.Resources.check_mark_green
                strReturnMessage = "0 ongebruikte landen verwijderd."
            End If
        ElseIf _Action = EnumAttributeAction.CHECK Then
            ' The same thresholds apply as in the other methods: zero shows the green check, and
            ' one or more shows the information icon.
            If lngUnusedAttributes.Count = 0 Then
                pbCountry.Image = My.Resources.Resources.check_mark_green
                strReturnMessage = "Er zijn geen ongebruikte landen."
            ElseIf lngUnusedAttributes.Count = 1 Then
                pbCountry.Image = My.Resources.Resources.MessageboxIconInformation
                strReturnMessage = "Er is 1 ongebruikt land."
            Else
                pbCountry.Image = My.Resources.Resources.MessageboxIconInformation
                strReturnMessage = "Er zijn " & lngUnusedAttributes.Count & " ongebruikte landen."
            End If
        End If

        lblCountry.Text = strReturnMessage
        pbCountry.Visible = True

        Me.Cursor = Cursors.Arrow
        My.Forms.Frm_000.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Finds city IDs in TBL_110 that no row of TBL_501 uses as PLAATS_A_ID or PLAATS_B_ID and no
    ''' row of TBL_105 uses as CITY_ID. It follows the same three-stage narrowing as the country
    ''' method, each query restricted to the IDs left by the one before. Neither this method nor the
    ''' country method writes to the log.
    ''' </summary>
    Public Sub subLocalCheckOrDeleteUnusedAttributesCity(ByVal _Action As EnumAttributeAction)
        Dim strQuery As String
        Dim drResult As DataRow
        Dim lngUnusedAttributes As New List(Of Integer)
        Dim dsOutput As New qryOutputDataSet

        Dim strReturnMessage As String

        Me.Cursor = Cursors.WaitCursor
        My.Forms.Frm_000.Cursor = Cursors.WaitCursor

        'Search for cities that are not linked as a city A
        strQuery = "SELECT TBL_110.PLAATS_ID FROM TBL_110 LEFT JOIN TBL_501 ON TBL_110.PLAATS_ID = TBL_501.PLAATS_A_ID WHERE TBL_501.PLAATS_A_ID IS NULL;"
        dsOutput = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case dsOutput.intReturnvalue
            Case qryGetDataSetResult.Succes
                If dsOutput.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each drResult In dsOutput.dsResults.Tables(0).Rows

                        ' Each PLAATS_ID found without a city A reference starts the candidate
                        ' list.
                        lngUnusedAttributes.Add(CType(drResult!PLAATS_ID, Integer))
                    Next
                End If
                dsOutput.dsResults.Dispose()

            Case qryGetDataSetResult.ConnectToDBLost
                blDatabaseConnectionLost = True

            Case qryGetDataSetResult.Rejected

        End Select

        'Search for cities that are not linked as a city B
        If lngUnusedAttributes.Count > 0 Then
            ' Second stage: from the candidates, it keeps those also unused as PLAATS_B_ID.
            ' Replacing the list first means a failed query ends with no candidates and therefore
            ' no delete.
            strQuery = "SELECT TBL_110.PLAATS_ID FROM TBL_110 LEFT JOIN TBL_501 ON TBL_110.PLAATS_ID = TBL_501.PLAATS_B_ID WHERE TBL_501.PLAATS_B_ID IS NULL " &
                "AND TBL_110.PLAATS_ID IN (" & String.Join(",", lngUnusedAttributes.ToArray) & ");"
            lngUnusedAttributes = New List(Of Integer)
            dsOutput = New qryOutputDataSet
            dsOutput = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case dsOutput.intReturnvalue
                Case qryGetDataSetResult.Succes
                    If dsOutput.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each drResult In dsOutput.dsResults.Tables(0).Rows

                            lngUnusedAttributes.Add(CType(drResult!PLAATS_ID, Integer))
                        Next
                    End If
                    dsOutput.dsResults.Dispose()

                Case qryGetDataSetResult.ConnectToDBLost
                    blDatabaseConnectionLost = True

                Case qryGetDataSetResult.Rejected

            End Select
        End If

        If lngUnusedAttributes.Count > 0 Then
            ' Third stage against TBL_105.CITY_ID. Example: candidates 3, 8 and 12, with TBL_105
            ' rows for 8 and 12, leave only 3.
            strQuery = "SELECT TBL_110.PLAATS_ID FROM TBL_110 LEFT JOIN TBL_105 ON TBL_110.PLAATS_ID = TBL_105.CITY_ID WHERE TBL_105.CITY_ID IS NULL " &
                "AND TBL_110.PLAATS_ID IN (" & String.Join(",", lngUnusedAttributes.ToArray) & ");"
            lngUnusedAttributes = New List(Of Integer)
            dsOutput = New qryOutputDataSet
            dsOutput = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case dsOutput.intReturnvalue
                Case qryGetDataSetResult.Succes
                    If dsOutput.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each drResult In dsOutput.dsResults.Tables(0).Rows

                            lngUnusedAttributes.Add(CType(drResult!PLAATS_ID, Integer))
                        Next
                    End If
                    dsOutput.dsResults.Dispose()

                Case qryGetDataSetResult.ConnectToDBLost
                    blDatabaseConnectionLost = True

                Case qryGetDataSetResult.Rejected

            End Select
        End If

        If _Action = EnumAttributeAction.DELETE Then
            If lngUnusedAttributes.Count > 0 Then
                pbCity.Image = My.Resources.Resources.MessageboxIconInformation

                ' One statement removes every city that passed all three stages.
                strQuery = "DELETE TBL_110.* FROM TBL_110 WHERE TBL_110.PLAATS_ID IN (" & String.Join(",", lngUnusedAttributes.ToArray) & ");"
                qryRunSQL(strQuery, pub_DB_Server_Type, "Frm_351.subLocalDeleteUnusedAttributesCity")

                ' The message count is taken from the list, so it matches the IDs sent to the
                ' delete.
                If lngUnusedAttributes.Count = 1 Then
                    strReturnMessage = "1 ongebruikte plaats verwijderd."
                Else
                    strReturnMessage = lngUnusedAttributes.Count & " ongebruikte plaatsen verwijderd."
                End If
            Else
                pbCity.Image = My.Resources.Resources.check_mark_green
                strReturnMessage = "0 ongebruikte plaatsen verwijderd."
            End If
        ElseIf _Action = EnumAttributeAction.CHECK Then
            If lngUnusedAttributes.Count = 0 Then
                pbCity.Image = My.Resources.Resources.check_mark_green
                strReturnMessage = "Er zijn geen ongebruikte plaatsen."
            ElseIf lngUnusedAttributes.Count = 1 Then
                pbCity.Image = My.Resources.Resources.MessageboxIconInformation
                strReturnMessage = "Er is 1 ongebruikte plaats."
            Else
                pbCity.Image = My.Resources.Resources.MessageboxIconInformation
                strReturnMessage = "Er zijn " & lngUnusedAttributes.Count & " ongebruikte plaatsen."
            End If
        End If

        lblCity.Text = strReturnMessage
        pbCity.Visible = True

        Me.Cursor = Cursors.Arrow
        My.Forms.Frm_000.Cursor = Cursors.Arrow
    End Sub
End Class
