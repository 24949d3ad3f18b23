Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' The wish list (TBL_011): the items still wanted, highest priority first, or all items with
''' "Ook verkregen items tonen". Items are added, changed (also by a double click) and deleted
''' here; adding and changing go through Frm_225.
''' </summary>
Public Class Frm_226

    ''' <summary>
    ''' The list is filled once when the window opens; after that it is refilled by the add, change
    ''' and delete actions and by the checkbox.
    ''' </summary>
    Private Sub Frm_226_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        subRefreshList()
    End Sub

    ''' <summary>
    ''' Fills the list from TBL_011; each item carries the ID of its row in its Tag.
    ''' </summary>
    Public Sub subRefreshList()
        ' BeginUpdate stops redrawing while the list is cleared and filled again. No exit lies
        ' between here and EndUpdate, so redrawing resumes even when the query returns Nothing.
        lstvVerlanglijst.BeginUpdate()
        lstvVerlanglijst.Items.Clear()
        Dim strSQL As String = "SELECT TBL_011.ID, TBL_011.ARTIEST, TBL_011.TITEL, TBL_011.UITVOERING, TBL_011.JAAR, TBL_011.PRIORITEIT, " &
                               "TBL_011.PRIORITEIT_INT, TBL_011.STATUS, TBL_011.DATUM_IN_VERLANGLIJST, TBL_011.DATUM_UIT_VERLANGLIJST FROM TBL_011"
        ' The single ? placeholder is matched by the extra False argument in the call below, so
        ' only rows whose STATUS is false are shown. When the box is checked, both the WHERE
        ' clause and the argument are left out. The two branches must stay in step.
        If Not chkToonVerkregen.Checked Then strSQL &= " WHERE TBL_011.STATUS = ?"
        ' The list is sorted ascending on the numeric PRIORITEIT_INT, then by artist and title for
        ' equal priorities. The PRIORITEIT text is only displayed.
        strSQL &= " ORDER BY TBL_011.PRIORITEIT_INT, TBL_011.ARTIEST, TBL_011.TITEL"
        Dim dtItems As DataTable = If(chkToonVerkregen.Checked, funcParameterSelect(strSQL, "Frm_226.Refresh"), funcParameterSelect(strSQL, "Frm_226.Refresh", False))
        If dtItems IsNot Nothing Then
            For Each drItem As DataRow In dtItems.Rows
                ' The subitems are added in this order: artist, title, version, year, priority
                ' text, date added and date removed. This must match the column order of
                ' lstvVerlanglijst, and the delete prompt reads the title from SubItems(1).
                Dim lstvItem As New ListViewItem(NZ_str(drItem("ARTIEST"), ""))
                lstvItem.SubItems.Add(NZ_str(drItem("TITEL"), ""))
                lstvItem.SubItems.Add(NZ_str(drItem("UITVOERING"), ""))
                lstvItem.SubItems.Add(NZ_str(drItem("JAAR"), ""))
                lstvItem.SubItems.Add(NZ_str(drItem("PRIORITEIT"), ""))
                lstvItem.SubItems.Add(funcLocalDate(drItem("DATUM_IN_VERLANGLIJST")))
                lstvItem.SubItems.Add(funcLocalDate(drItem("DATUM_UIT_VERLANGLIJST")))
                ' Items whose STATUS is true are greyed. They appear only while "Ook verkregen
                ' items tonen" is checked, because otherwise they are filtered out.
                If NZ_bl(drItem("STATUS"), False) Then lstvItem.ForeColor = SystemColors.GrayText
                ' A NULL ID becomes 0, which funcLocalSelectedID returns and which the change and
                ' delete handlers treat as no selection.
                lstvItem.Tag = NZ_int(drItem("ID"), 0)
                lstvVerlanglijst.Items.Add(lstvItem)
            Next
        End If
        lstvVerlanglijst.EndUpdate()
        lblAantal.Text = lstvVerlanglijst.Items.Count & " item(s)"
    End Sub

    ''' <summary>
    ''' Returns "" for Nothing or DBNull; otherwise it returns the date in the current culture's
    ''' short format.
    ''' </summary>
    Private Function funcLocalDate(ByVal objValue As Object) As String
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return ""
        Return CDate(objValue).ToShortDateString
    End Function

    ''' <summary>
    ''' Returns 0 when nothing is selected; with several items selected, only the first one counts.
    ''' </summary>
    Private Function funcLocalSelectedID() As Integer
        If lstvVerlanglijst.SelectedItems.Count = 0 Then Return 0
        Return CInt(lstvVerlanglijst.SelectedItems(0).Tag)
    End Function

    ''' <summary>
    ''' The add button passes 0 and the change handlers pass the row ID. The list is refilled only
    ''' when Frm_225 returns OK, and the Using block disposes the dialog afterwards.
    ''' </summary>
    Private Sub subLocalEdit(ByVal intItemID As Integer)
        Using frmItem As New Frm_225(intItemID)
            If frmItem.ShowDialog(Me) = DialogResult.OK Then subRefreshList()
        End Using
    End Sub

    Private Sub btnToevoegen_Click(sender As Object, e As System.EventArgs) Handles btnToevoegen.Click
        subLocalEdit(0)
    End Sub

    Private Sub btnWijzigen_Click(sender As Object, e As System.EventArgs) Handles btnWijzigen.Click
        If funcLocalSelectedID() <> 0 Then subLocalEdit(funcLocalSelectedID())
    End Sub

    Private Sub lstvVerlanglijst_DoubleClick(sender As Object, e As System.EventArgs) Handles lstvVerlanglijst.DoubleClick
        If funcLocalSelectedID() <> 0 Then subLocalEdit(funcLocalSelectedID())
    End Sub

    Private Sub btnVerwijderen_Click(sender As Object, e As System.EventArgs) Handles btnVerwijderen.Click
        Dim intItemID As Integer = funcLocalSelectedID()
        If intItemID = 0 Then Exit Sub
        ' The prompt names the title column of the selected item. The row is deleted only when
        ' CustomMessagebox returns True.
        If CustomMessagebox(Me.Text, Me, "Het item """ & lstvVerlanglijst.SelectedItems(0).SubItems(1).Text & """ van de verlanglijst verwijderen?",
                            enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
            ' The ID read at the start of the handler fills the ? placeholder.
            funcParameterExecute("DELETE FROM TBL_011 WHERE TBL_011.ID = ?", "Frm_226.Delete", intItemID)
            subRefreshList()
        End If
    End Sub

    Private Sub chkToonVerkregen_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkToonVerkregen.CheckedChanged
        ' Toggling the box runs the query again, with or without the STATUS filter; the item count
        ' follows.
        subRefreshList()
    End Sub

    Private Sub btnSluiten_Click(sender As Object, e As System.EventArgs) Handles btnSluiten.Click
        Me.Close()
    End Sub

End Class
