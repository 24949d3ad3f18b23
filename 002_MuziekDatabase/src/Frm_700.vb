Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Manages the medium types (TBL_014): add one, change the name, kind (Analoog/Digitaal) and
''' number of discs or sides of one, and delete one that no album or track uses. The types of the
''' program itself (SYS_MEDIUMTYPE, e.g. Harddisk) are shown but cannot be changed or deleted.
''' Names are unique (letter case ignored).
''' </summary>
Public Class Frm_700

    ''' <summary>
    ''' Picking the first kind ensures cbSoort.Text is never empty when a type is added before any
    ''' row was selected.
    ''' </summary>
    Private Sub Frm_700_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        cbSoort.SelectedIndex = 0
        subRefreshList()
    End Sub

    ''' <summary>
    ''' Fills the list; Tag = MEDIUMTYPE_ID, system types in grey.
    ''' </summary>
    Public Sub subRefreshList()
        ' BeginUpdate and EndUpdate keep the list from redrawing for every row that is added.
        lstvMediumtypes.BeginUpdate()
        lstvMediumtypes.Items.Clear()
        ' AANTAL counts only TBL_502 rows that use the type. Delete also checks TBL_503, so a type
        ' showing 0 here can still be refused.
        Dim dtTypes As DataTable = funcParameterSelect("SELECT TBL_014.MEDIUMTYPE_ID, TBL_014.NAME, TBL_014.MEDIUM_TYPE, TBL_014.COUNT_OF_DISCS_OR_SIDES, TBL_014.SYS_MEDIUMTYPE, " &
                                                    "(SELECT COUNT(*) FROM TBL_502 WHERE TBL_502.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID) AS AANTAL " &
                                                    "FROM TBL_014 ORDER BY TBL_014.NAME", "Frm_700.Refresh")
        ' When the query returns Nothing, the list simply stays empty.
        If dtTypes IsNot Nothing Then
            For Each drType As DataRow In dtTypes.Rows
                Dim lstvItem As New ListViewItem(NZ_str(drType("NAME"), ""))
                lstvItem.SubItems.Add(NZ_str(drType("MEDIUM_TYPE"), ""))
                lstvItem.SubItems.Add(NZ_int(drType("COUNT_OF_DISCS_OR_SIDES"), 0).ToString)
                lstvItem.SubItems.Add(NZ_int(drType("AANTAL"), 0).ToString)
                ' The Tag holds the ID as an Integer, which funcLocalSelectedID reads back with
                ' CInt. A null ID becomes 0, which the buttons treat as no selection.
                lstvItem.Tag = NZ_int(drType("MEDIUMTYPE_ID"), 0)
                ' The grey colour is only a visual mark. The actual block is
                ' funcLocalIsSystemType, which reads the flag from the table again.
                If NZ_bl(drType("SYS_MEDIUMTYPE"), False) Then lstvItem.ForeColor = SystemColors.GrayText
                lstvMediumtypes.Items.Add(lstvItem)
            Next
        End If
        lstvMediumtypes.EndUpdate()
    End Sub

    Private Function funcLocalSelectedID() As Integer
        If lstvMediumtypes.SelectedItems.Count = 0 Then Return 0
        Return CInt(lstvMediumtypes.SelectedItems(0).Tag)
    End Function

    Private Sub lstvMediumtypes_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstvMediumtypes.SelectedIndexChanged
        lblMelding.Text = ""
        ' Deselecting leaves the edit fields as they were, so their values can still be used with
        ' Toevoegen.
        If lstvMediumtypes.SelectedItems.Count = 0 Then Exit Sub
        Dim lstvItem As ListViewItem = lstvMediumtypes.SelectedItems(0)
        txtNaam.Text = lstvItem.Text
        ' If the stored kind is not an item of cbSoort, the previous choice stays.
        Dim intSoort As Integer = cbSoort.FindStringExact(lstvItem.SubItems(1).Text)
        If intSoort >= 0 Then cbSoort.SelectedIndex = intSoort
        ' Setting Value above Maximum would throw. With a Maximum of 10, a stored 12 shows as 10,
        ' and Wijzigen would then save 10.
        nudAantal.Value = Math.Min(CInt(lstvItem.SubItems(2).Text), CInt(nudAantal.Maximum))
    End Sub

    ''' <summary>
    ''' True when the name is filled in and no other medium type has it; else the reason is shown.
    ''' </summary>
    Private Function funcLocalCheckName(ByVal strName As String, ByVal intOwnID As Integer) As Boolean
        ' The callers trim the name before passing it, so a name of only spaces arrives here as
        ' "".
        If strName = "" Then
            lblMelding.Text = "Vul een naam in."
            Return False
        End If
        ' Both sides are upper-cased, so "LP" and "lp" clash. The row with intOwnID is left out,
        ' which lets a type keep its own name when edited.
        Dim dtSame As DataTable = funcParameterSelect("SELECT TBL_014.MEDIUMTYPE_ID FROM TBL_014 WHERE UCASE(TBL_014.NAME) = ? AND TBL_014.MEDIUMTYPE_ID <> ?",
                                                   "Frm_700.CheckName", strName.ToUpper, intOwnID)
        ' A failed query (Nothing) counts as a clash, so nothing is saved when the check could not
        ' run.
        If dtSame Is Nothing OrElse dtSame.Rows.Count > 0 Then
            lblMelding.Text = "Er bestaat al een mediumtype """ & strName & """."
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The flag is read from the table, not from the list colour. A missing row or a null flag
    ''' gives False.
    ''' </summary>
    Private Function funcLocalIsSystemType(ByVal intMediumTypeID As Integer) As Boolean
        Dim dtType As DataTable = funcParameterSelect("SELECT TBL_014.SYS_MEDIUMTYPE FROM TBL_014 WHERE TBL_014.MEDIUMTYPE_ID = ?", "Frm_700.IsSystemType", intMediumTypeID)
        Return dtType IsNot Nothing AndAlso dtType.Rows.Count > 0 AndAlso NZ_bl(dtType.Rows(0)("SYS_MEDIUMTYPE"), False)
    End Function

    Private Sub btnToevoegen_Click(sender As Object, e As System.EventArgs) Handles btnToevoegen.Click
        Dim strName As String = txtNaam.Text.Trim
        If Not funcLocalCheckName(strName, 0) Then Exit Sub
        ' The new ID is the highest existing ID plus one; with a highest ID of 12 the new type
        ' gets 13.
        Dim intNewID As Integer = GetMax("MEDIUMTYPE_ID", "TBL_014") + 1
        ' Only exactly one inserted row counts as success. A type added here is always stored as a
        ' non-system type.
        If funcParameterExecute("INSERT INTO TBL_014 ( MEDIUMTYPE_ID, NAME, MEDIUM_TYPE, COUNT_OF_DISCS_OR_SIDES, SYS_MEDIUMTYPE ) VALUES ( ?, ?, ?, ?, ? )", "Frm_700.Add",
                             intNewID, strName, cbSoort.Text, CInt(funcNumericUpDownTypedValue(nudAantal)), False) = 1 Then
            lblMelding.Text = ""
            subRefreshList()
        Else
            lblMelding.Text = "Het mediumtype kon niet toegevoegd worden."
        End If
    End Sub

    Private Sub btnWijzigen_Click(sender As Object, e As System.EventArgs) Handles btnWijzigen.Click
        Dim intMediumTypeID As Integer = funcLocalSelectedID()
        If intMediumTypeID = 0 Then
            lblMelding.Text = "Kies eerst een mediumtype."
            Exit Sub
        End If
        If funcLocalIsSystemType(intMediumTypeID) Then
            lblMelding.Text = "Dit mediumtype hoort bij het programma en kan niet gewijzigd worden."
            Exit Sub
        End If
        Dim strName As String = txtNaam.Text.Trim
        If Not funcLocalCheckName(strName, intMediumTypeID) Then Exit Sub
        ' Any non-negative result counts as success, including 0 updated rows.
        If funcParameterExecute("UPDATE TBL_014 SET TBL_014.NAME = ?, TBL_014.MEDIUM_TYPE = ?, TBL_014.COUNT_OF_DISCS_OR_SIDES = ? WHERE TBL_014.MEDIUMTYPE_ID = ?", "Frm_700.Edit",
                             strName, cbSoort.Text, CInt(funcNumericUpDownTypedValue(nudAantal)), intMediumTypeID) >= 0 Then
            lblMelding.Text = ""
            subRefreshList()
        Else
            lblMelding.Text = "Het mediumtype kon niet gewijzigd worden."
        End If
    End Sub

    Private Sub btnVerwijderen_Click(sender As Object, e As System.EventArgs) Handles btnVerwijderen.Click
        Dim intMediumTypeID As Integer = funcLocalSelectedID()
        If intMediumTypeID = 0 Then
            lblMelding.Text = "Kies eerst een mediumtype."
            Exit Sub
        End If
        If funcLocalIsSystemType(intMediumTypeID) Then
            lblMelding.Text = "Dit mediumtype hoort bij het programma en kan niet verwijderd worden."
            Exit Sub
        End If
        ' A row in either table blocks the delete. Since Or is used, both counts are always run.
        If DoCount("MEDIUMTYPE_ID", "TBL_502", "MEDIUMTYPE_ID = " & intMediumTypeID, pub_DB_Server_Type) > 0 Or
           DoCount("MEDIUMTYPE_ID", "TBL_503", "MEDIUMTYPE_ID = " & intMediumTypeID, pub_DB_Server_Type) > 0 Then
            lblMelding.Text = "Dit mediumtype is in gebruik en kan niet verwijderd worden."
            Exit Sub
        End If
        If funcParameterExecute("DELETE FROM TBL_014 WHERE TBL_014.MEDIUMTYPE_ID = ?", "Frm_700.Delete", intMediumTypeID) = 1 Then
            lblMelding.Text = ""
            ' The deleted type's name is cleared from the field. Otherwise Toevoegen would
            ' recreate the type with one click.
            txtNaam.Text = ""
            subRefreshList()
        Else
            lblMelding.Text = "Het mediumtype kon niet verwijderd worden."
        End If
    End Sub

End Class
