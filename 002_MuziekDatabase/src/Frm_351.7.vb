' Drives the maintenance tab, where the user ticks kinds of attributes and then checks for, or
' deletes, attribute rows that nothing references. The genre routine here does this for TBL_104 by
' narrowing a list of IDs against TBL_501, TBL_502 and TBL_503 in turn. Each kind's CheckedChanged
' handler clears that kind's result picture and label, recomputes the tri-state All box, and
' enables both action buttons only while at least one kind is ticked. The All box and the kind
' boxes change each other, so the shared flag blDoNotUpdateCheckBoxes is raised around every
' programmatic change to keep the handlers from feeding back into one another. The form also nests
' small helper types: a print record, a comparer that orders files by creation time, the
' check/delete action enum, and a ListViewItem that carries a database type and a path.
Imports System.Data.OleDb
Imports System.IO
Imports MuziekDatabase.Mod_Variabelen
Imports System.Security.Cryptography
Imports IWshRuntimeLibrary
Imports TagLib
Imports System.Runtime.InteropServices

Partial Public Class Frm_351
    Inherits System.Windows.Forms.Form

#Region "Class private arrays"
    Public Class ar_Print
        Public blPrinted As Boolean
        Public ItemType As String
        Public strValue1 As String
        Public strvalue2 As String
        Public strValue3 As String
    End Class

#End Region
#Region "Class Comparers"
    ''' <summary>
    ''' Orders FileInfo objects by CreationTime, so an ascending sort puts the earliest file first.
    ''' Both arguments are cast with CType, so passing anything other than a FileInfo throws
    ''' InvalidCastException.
    ''' </summary>
    Private Class DateComparer
        Implements IComparer

        Public Function Compare(ByVal info1 As Object, ByVal info2 As Object) As Integer _
                                            Implements IComparer.Compare

            Dim Dir1 As FileInfo = CType(info1, FileInfo)
            Dim Dir2 As FileInfo = CType(info2, FileInfo)

            Dim Time1 As DateTime = Dir1.CreationTime
            Dim Time2 As DateTime = Dir2.CreationTime

            ' The result is an explicit three-way comparison. Files created at the same instant
            ' compare as 0, so their relative order after sorting depends on the sort algorithm.
            If Time1 > Time2 Then
                Return 1
            ElseIf Time1 < Time2 Then
                Return -1
            Else
                Return 0
            End If

        End Function
    End Class
    ''' <summary>
    ''' CHECK only counts and reports unused rows; DELETE also removes them and reports how many
    ''' were removed.
    ''' </summary>
    Public Enum EnumAttributeAction
        CHECK = 0
        DELETE = 1
    End Enum


#End Region
#Region "Class cstmListviewItemBackup"
    ''' <summary>
    ''' A ListViewItem that also records which kind of database and which full path the entry refers
    ''' to, so both can be read straight from the item.
    ''' </summary>
    Public Class cstmListviewItemBackup
        Inherits ListViewItem

        Public DatabaseType As enumDatabaseType
        Public Enum enumDatabaseType
            Access
            MySQL
        End Enum
        Public Fullpath As String

    End Class

#End Region

    ''' <summary>
    ''' Finds genre IDs in TBL_104 that no row of TBL_501, TBL_502 or TBL_503 refers to, then,
    ''' depending on _Action, either reports how many there are or deletes them, showing the result
    ''' in lblGenre and pbGenre. Each stage is a LEFT JOIN that keeps only genres without a match,
    ''' and each later stage is limited with IN (...) to the IDs the previous stage left. For
    ''' example, with genres 1 to 5, TBL_501 using 1 and 3, TBL_502 using 4 and TBL_503 using 5, the
    ''' stages give 2,4,5, then 2,5, then 2, and only genre 2 is acted on.
    ''' </summary>
    Public Sub subLocalCheckOrDeleteUnusedAttributesGenre(ByVal _Action As EnumAttributeAction)
        Dim strMessage As String
        Dim strSQL As String
        Dim lstUnused As New List(Of Integer)
        Dim Output As New qryOutputDataSet
        Dim intID As Integer

        ' Both this form and Frm_000 show the wait cursor while the queries run; both are set back
        ' to the arrow at the end of the method.
        Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        'Genre
        'eerst zoeken naar genres die niet gebruikt worden
        strSQL = "SELECT TBL_104.GENRE_ID " &
                "FROM TBL_104 LEFT JOIN TBL_501 ON TBL_104.GENRE_ID = TBL_501.GENRE_ID " &
                "WHERE TBL_501.GENRE_ID IS NULL;"
        Output = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")
        ' intReturnvalue 0 means the query succeeded and dsResults holds the rows; 1 flags a lost
        ' connection through blDatabaseConnectionLost; 2 is accepted without action. On 1 or 2,
        ' lstUnused stays empty, which skips the later stages and any delete.
        Select Case Output.intReturnvalue
            Case 0
                If Output.dsResults.Tables(0).Rows.Count > 0 Then
                    'transfer the genres to  list
                    For Each DR As DataRow In Output.dsResults.Tables(0).Rows
                        ' Relies on implicit conversion of the field value to Integer; the IDs are
                        ' later joined into the IN lists as plain comma-separated numbers.
                        intID = DR("GENRE_ID")
                        lstUnused.Add(intID)
                    Next
                End If

                'dispose the data
                Output.dsResults.Dispose()
            Case 1
                blDatabaseConnectionLost = True
            Case 2
        End Select

        ' Runs only when the first stage found candidates, which keeps the IN clause from ever
        ' being built from an empty list.
        If lstUnused.Count > 0 Then
            'now check for the remaining genres that they are not used in TBL_502
            strSQL = "SELECT TBL_104.GENRE_ID " &
                    "FROM TBL_104 LEFT JOIN TBL_502 ON TBL_104.GENRE_ID = TBL_502.GENRE_ID " &
                    "WHERE TBL_502.GENRE_ID IS NULL AND TBL_104.GENRE_ID IN (" & String.Join(",", lstUnused.ToArray) & ");"
            ' The list is replaced before the query, so after this stage it holds only IDs unused
            ' in both TBL_501 and TBL_502. If the query does not return 0, the list stays empty
            ' and no genre is deleted.
            lstUnused = New List(Of Integer)
            Output = New qryOutputDataSet
            Output = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case Output.intReturnvalue
                Case 0
                    If Output.dsResults.Tables(0).Rows.Count > 0 Then
                        'transfer the genres to  list
                        For Each DR As DataRow In Output.dsResults.Tables(0).Rows
                            intID = DR("GENRE_ID")
                            lstUnused.Add(intID)
                        Next
                    End If

                    'dispose the data
                    Output.dsResults.Dispose()
                Case 1
                    blDatabaseConnectionLost = True
                Case 2
            End Select
        End If

        ' Same narrowing against TBL_503; the list it produces is the final set that the CHECK or
        ' DELETE branch below acts on.
        If lstUnused.Count > 0 Then
            'now check for the remaining genres that they are not used in TBL_503
            strSQL = "SELECT TBL_104.GENRE_ID " &
                    "FROM TBL_104 LEFT JOIN TBL_503 ON TBL_104.GENRE_ID = TBL_503.GENRE_ID " &
                    "WHERE TBL_503.GENRE_ID IS NULL AND TBL_104.GENRE_ID IN (" & String.Join(",", lstUnused.ToArray) & ");"
            lstUnused = New List(Of Integer)
            Output = New qryOutputDataSet
            Output = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case Output.intReturnvalue
                Case 0
                    If Output.dsResults.Tables(0).Rows.Count > 0 Then
                        'transfer the genres to  list
                        For Each DR As DataRow In Output.dsResults.Tables(0).Rows
                            intID = DR("GENRE_ID")
                            lstUnused.Add(intID)
                        Next
                    End If

                    'dispose the data
                    Output.dsResults.Dispose()
                Case 1
                    blDatabaseConnectionLost = True
                Case 2
            End Select
        End If

        ' DELETE reuses the ID list from the last stage rather than querying again, so a row is
        ' removed only if it passed all three LEFT JOIN checks just above. The information icon
        ' marks that rows were removed; the green check marks that none were.
        If _Action = EnumAttributeAction.DELETE Then
            If lstUnused.Count > 0 Then
                pbGenre.Image = My.Resources.MessageboxIconInformation
                strSQL = "DELETE TBL_104.* " &
                    "FROM TBL_104 " &
                    "WHERE TBL_104.GENRE_ID IN (" & String.Join(",", lstUnused.ToArray) & ");"
                qryRunSQL(strSQL, pub_DB_Server_Type, "Frm_351.subLocalDeleteUnusedAttributesGenre")
                ' The message is singular or plural depending on the count; for example, three IDs
                ' give "3 ongebruikte genres verwijderd."
                If lstUnused.Count = 1 Then
                    strMessage = "1 ongebruikte genre verwijderd."
                Else
                    strMessage = lstUnused.Count & " ongebruikte genres verwijderd."
                End If
            Else
                pbGenre.Image = My.Resources.check_mark_green
                strMessage = "0 ongebruikte genre verwijderd."
            End If
        ElseIf _Action = EnumAttributeAction.CHECK Then
            ' CHECK changes no data. Zero unused genres shows the green check; one or more shows
            ' the information icon together with the count.
            If lstUnused.Count = 0 Then
                pbGenre.Image = My.Resources.check_mark_green
                strMessage = "Er zijn geen ongebruikte genres."
            ElseIf lstUnused.Count = 1 Then
                pbGenre.Image = My.Resources.MessageboxIconInformation
                strMessage = "Er is 1 ongebruikte genre."
            Else
                pbGenre.Image = My.Resources.MessageboxIconInformation
                strMessage = "Er zijn " & lstUnused.Count & " ongebruikte genres."
            End If
        End If

        ' The label and picture are shown even for a zero result, so the user can see that the
        ' genre kind was processed.
        lblGenre.Text = strMessage
        pbGenre.Visible = True

        Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Enables both action buttons while at least one of the eleven kind boxes is ticked and
    ''' disables them when none is, so Check and Delete cannot run with nothing selected. The All
    ''' box itself is not part of this test.
    ''' </summary>
    Public Sub subLocalUpdateTabPageMaintenance()
        If chkDeleteUnusedAttributesTitle.Checked Or
            chkDeleteUnusedAttributesComposer.Checked Or
            chkDeleteUnusedAttributesCountry.Checked Or
            chkDeleteUnusedAttributesCity.Checked Or
            chkDeleteUnusedAttributesGenre.Checked Or
            chkDeleteUnusedAttributesQuality.Checked Or
            chkDeleteUnusedAttributesLanguage.Checked Or
            chkDeleteUnusedAttributesPublisher.Checked Or
            chkDeleteUnusedAttributesFilm.Checked Or
            chkDeleteUnusedAttributesVersion.Checked Or
            chkDeleteUnusedAttributesShop.Checked Then
            btnCheckUnusedAttributes.Enabled = True
            btnDeleteUnusedAttributes.Enabled = True
        Else
            btnCheckUnusedAttributes.Enabled = False
            btnDeleteUnusedAttributes.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Copies the All box's Checked value to every kind box. Setting each box raises that box's own
    ''' CheckedChanged handler; because blDoNotUpdateCheckBoxes is already True, their call to
    ''' subLocalSetCorrectStateToCheckBoxAllAttributes returns at once instead of rewriting the All
    ''' box partway through. The copy runs only when the flag was False, so a change made by the
    ''' tri-state update does not spread back to the kind boxes.
    ''' </summary>
    Private Sub chkDeleteUnusedAttributesAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesAll.CheckedChanged
        If blDoNotUpdateCheckBoxes = False Then
            blDoNotUpdateCheckBoxes = True

            chkDeleteUnusedAttributesTitle.Checked = chkDeleteUnusedAttributesAll.Checked
            chkDeleteUnusedAttributesComposer.Checked = chkDeleteUnusedAttributesAll.Checked
            chkDeleteUnusedAttributesGenre.Checked = chkDeleteUnusedAttributesAll.Checked
            chkDeleteUnusedAttributesCountry.Checked = chkDeleteUnusedAttributesAll.Checked
            chkDeleteUnusedAttributesCity.Checked = chkDeleteUnusedAttributesAll.Checked
            chkDeleteUnusedAttributesGenre.Checked = chkDeleteUnusedAttributesAll.Checked
            chkDeleteUnusedAttributesQuality.Checked = chkDeleteUnusedAttributesAll.Checked
            chkDeleteUnusedAttributesLanguage.Checked = chkDeleteUnusedAttributesAll.Checked
            chkDeleteUnusedAttributesPublisher.Checked = chkDeleteUnusedAttributesAll.Checked
            chkDeleteUnusedAttributesFilm.Checked = chkDeleteUnusedAttributesAll.Checked
            chkDeleteUnusedAttributesVersion.Checked = chkDeleteUnusedAttributesAll.Checked
            chkDeleteUnusedAttributesShop.Checked = chkDeleteUnusedAttributesAll.Checked

            blDoNotUpdateCheckBoxes = False
        End If

        ' Called outside the guard, so the buttons are refreshed whether the change came from the
        ' user or from the tri-state update.
        subLocalUpdateTabPageMaintenance()
    End Sub

    ''' <summary>
    ''' Clears the title result, since it may no longer match the selection, then syncs the All box
    ''' and the buttons. The other kind handlers in this form follow the same three steps for their
    ''' own picture and label.
    ''' </summary>
    Private Sub chkDeleteUnusedAttributesTitle_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesTitle.CheckedChanged
        pbTitle.Visible = False
        lblTitle.Text = ""
        subLocalSetCorrectStateToCheckBoxAllAttributes()
        subLocalUpdateTabPageMaintenance()
    End Sub

    ''' <summary>
    ''' Sets the All box to Checked when all eleven kind boxes are ticked, Unchecked when none is,
    ''' and Indeterminate for any mix; for example, ticking only Genre and Shop gives Indeterminate.
    ''' The flag is raised while CheckState is written because that can raise the All box's
    ''' CheckedChanged, which would otherwise copy its value back onto every kind box.
    ''' </summary>
    Public Sub subLocalSetCorrectStateToCheckBoxAllAttributes()
        If blDoNotUpdateCheckBoxes = False Then
            blDoNotUpdateCheckBoxes = True

            If chkDeleteUnusedAttributesTitle.Checked And
                chkDeleteUnusedAttributesComposer.Checked And
                chkDeleteUnusedAttributesCountry.Checked And
                chkDeleteUnusedAttributesCity.Checked And
                chkDeleteUnusedAttributesGenre.Checked And
                chkDeleteUnusedAttributesQuality.Checked And
                chkDeleteUnusedAttributesLanguage.Checked And
                chkDeleteUnusedAttributesPublisher.Checked And
                chkDeleteUnusedAttributesFilm.Checked And
                chkDeleteUnusedAttributesVersion.Checked And
                chkDeleteUnusedAttributesShop.Checked Then
                chkDeleteUnusedAttributesAll.CheckState = CheckState.Checked
            ElseIf Not chkDeleteUnusedAttributesTitle.Checked And
                Not chkDeleteUnusedAttributesComposer.Checked And
                Not chkDeleteUnusedAttributesCountry.Checked And
                Not chkDeleteUnusedAttributesCity.Checked And
                Not chkDeleteUnusedAttributesGenre.Checked And
                Not chkDeleteUnusedAttributesQuality.Checked And
                Not chkDeleteUnusedAttributesLanguage.Checked And
                Not chkDeleteUnusedAttributesPublisher.Checked And
                Not chkDeleteUnusedAttributesFilm.Checked And
                Not chkDeleteUnusedAttributesVersion.Checked And
                Not chkDeleteUnusedAttributesShop.Checked Then
                chkDeleteUnusedAttributesAll.CheckState = CheckState.Unchecked
            Else
                chkDeleteUnusedAttributesAll.CheckState = CheckState.Indeterminate
            End If

            ' Lowered again before returning, so the next user click on any box is handled
            ' normally.
            blDoNotUpdateCheckBoxes = False
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the title handler, applied to the composer picture and label.
    ''' </summary>
    Private Sub chkDeleteUnusedAttributesComposer_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesComposer.CheckedChanged
        pbComposer.Visible = False
        lblComposer.Text = ""
        subLocalSetCorrectStateToCheckBoxAllAttributes()
        subLocalUpdateTabPageMaintenance()
    End Sub

    Private Sub chkDeleteUnusedAttributesCountry_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesCountry.CheckedChanged
        pbCountry.Visible = False
        lblCountry.Text = ""
        subLocalSetCorrectStateToCheckBoxAllAttributes()
        subLocalUpdateTabPageMaintenance()
    End Sub

    Private Sub chkDeleteUnusedAttributesCity_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesCity.CheckedChanged
        pbCity.Visible = False
        lblCity.Text = ""
        subLocalSetCorrectStateToCheckBoxAllAttributes()
        subLocalUpdateTabPageMaintenance()
    End Sub

    ''' <summary>
    ''' Hides every kind's picture and clears every label first, so kinds that are not ticked show
    ''' no leftover result from an earlier run. It then runs the CHECK action for each ticked kind
    ''' in a fixed order, and each routine fills in its own label and picture.
    ''' </summary>
    Private Sub btnCheckUnusedAttributes_Click(sender As Object, e As EventArgs) Handles btnCheckUnusedAttributes.Click
        pbTitle.Visible = False
        lblTitle.Text = ""
        pbComposer.Visible = False
        lblComposer.Text = ""
        pbCountry.Visible = False
        lblCountry.Text = ""
        pbCity.Visible = False
        lblCity.Text = ""
        pbGenre.Visible = False
        lblGenre.Text = ""
        pbQuality.Visible = False
        lblQuality.Text = ""
        pbLanguage.Visible = False
        lblLanguage.Text = ""
        pbPublisher.Visible = False
        lblPublisher.Text = ""
        pbFilm.Visible = False
        lblFilm.Text = ""
        pbVersion.Visible = False
        lblVersion.Text = ""
        pbShop.Visible = False
        lblShop.Text = ""

        If chkDeleteUnusedAttributesTitle.Checked = True Then
            subLocalCheckOrDeleteUnusedAttributesTitles(EnumAttributeAction.CHECK)
        End If

        If chkDeleteUnusedAttributesComposer.Checked = True Then
            subLocalCheckOrDeleteUnusedAttributesComposer(EnumAttributeAction.CHECK)
        End If

        If chkDeleteUnusedAttributesCountry.Checked = True Then
            subLocalCheckOrDeleteUnusedAttributesCountry(EnumAttributeAction.CHECK)
        End If

        If chkDeleteUnusedAttributesCity.Checked = True Then
            subLocalCheckOrDeleteUnusedAttributesCity(EnumAttributeAction.CHECK)
        End If

        ' Genre goes through the three-stage routine above; with CHECK it only reports the count
        ' and deletes nothing.
        If chkDeleteUnusedAttributesGenre.Checked = True Then
            subLocalCheckOrDeleteUnusedAttributesGenre(EnumAttributeAction.CHECK)
        End If

        If chkDeleteUnusedAttributesQuality.Checked = True Then
            subLocalCheckOrDeleteUnusedAttributesQuality(EnumAttributeAction.CHECK)
        End If

        If chkDeleteUnusedAttributesLanguage.Checked = True Then
            subLocalCheckOrDeleteUnusedAttributesLanguage(EnumAttributeAction.CHECK)
        End If

        If chkDeleteUnusedAttributesPublisher.Checked = True Then
            subLocalCheckOrDeleteUnusedAttributesPublisher(EnumAttributeAction.CHECK)
        End If

        If chkDeleteUnusedAttributesFilm.Checked = True Then
            subLocalCheckOrDeleteUnusedAttributesFilm(EnumAttributeAction.CHECK)
        End If

        If chkDeleteUnusedAttributesVersion.Checked = True Then
            subLocalCheckOrDeleteUnusedAttributesVersion(EnumAttributeAction.CHECK)
        End If

        ' Shop is the last of the eleven kinds. No overall summary follows; the per-kind labels
        ' are the only output.
        If chkDeleteUnusedAttributesShop.Checked = True Then
            subLocalCheckOrDeleteUnusedAttributesShop(EnumAttributeAction.CHECK)
        End If

    End Sub

    ''' <summary>
    ''' Also fires when the All box rewrites this box; in that case the guard flag turns the
    ''' tri-state update into a no-op and only the buttons are refreshed.
    ''' </summary>
    Private Sub chkDeleteUnusedAttributesGenre_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesGenre.CheckedChanged
        pbGenre.Visible = False
        lblGenre.Text = ""
        subLocalSetCorrectStateToCheckBoxAllAttributes()
        subLocalUpdateTabPageMaintenance()
    End Sub

    Private Sub chkDeleteUnusedAttributesQuality_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesQuality.CheckedChanged
        pbQuality.Visible = False
        lblQuality.Text = ""
        subLocalSetCorrectStateToCheckBoxAllAttributes()
        subLocalUpdateTabPageMaintenance()
    End Sub

    Private Sub chkDeleteUnusedAttributesLanguage_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesLanguage.CheckedChanged
        pbLanguage.Visible = False
        lblLanguage.Text = ""
        subLocalSetCorrectStateToCheckBoxAllAttributes()
        subLocalUpdateTabPageMaintenance()
    End Sub

    Private Sub chkDeleteUnusedAttributesPublisher_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesPublisher.CheckedChanged
        pbPublisher.Visible = False
        lblPublisher.Text = ""
        subLocalSetCorrectStateToCheckBoxAllAttributes()
        subLocalUpdateTabPageMaintenance()
    End Sub

    Private Sub chkDeleteUnusedAttributesFilm_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesFilm.CheckedChanged
        pbFilm.Visible = False
        lblFilm.Text = ""
        subLocalSetCorrectStateToCheckBoxAllAttributes()
        subLocalUpdateTabPageMaintenance()
    End Sub

    Private Sub chkDeleteUnusedAttributesVersion_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesVersion.CheckedChanged
        pbVersion.Visible = False
        lblVersion.Text = ""
        subLocalSetCorrectStateToCheckBoxAllAttributes()
        subLocalUpdateTabPageMaintenance()
    End Sub

    ''' <summary>
    ''' Like the other kind handlers, it resets only its own result and leaves the other kinds'
    ''' labels as they were.
    ''' </summary>
    Private Sub chkDeleteUnusedAttributesShop_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteUnusedAttributesShop.CheckedChanged
        pbShop.Visible = False
        lblShop.Text = ""
        subLocalSetCorrectStateToCheckBoxAllAttributes()
        subLocalUpdateTabPageMaintenance()
    End Sub


End Class
