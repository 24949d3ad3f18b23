Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Converts the letter case of the values of one attribute of the whole database (artists,
''' titles, composers, genres, labels, qualities, countries, languages, shops, places, films,
''' publishers or versions: the lookup tables TBL_101 to TBL_113) with DoTekstConversie. The list
''' shows every value the conversion changes, each ticked; "Uitvoeren" writes the ticked ones.
''' </summary>
Public Class Frm_803

    ' Per item of cbAttribuut: table, ID column and text column.
    Private ReadOnly arrLocalAttributes As String(,) = {
        {"TBL_101", "ARTIEST_ID", "ARTIEST"}, {"TBL_102", "TITEL_ID", "TITEL"}, {"TBL_103", "COMPONIST_ID", "COMPONIST"},
        {"TBL_104", "GENRE_ID", "GENRE"}, {"TBL_105", "LABEL_ID", "LABEL"}, {"TBL_106", "KWALITEIT_ID", "KWALITEIT"},
        {"TBL_107", "LAND_ID", "LAND"}, {"TBL_108", "TAAL_ID", "TAAL"}, {"TBL_109", "WINKEL_ID", "WINKEL"},
        {"TBL_110", "PLAATS_ID", "PLAATS"}, {"TBL_111", "FILM_ID", "FILM_NAAM"}, {"TBL_112", "MUZIEKUITGEVER_ID", "MUZIEKUITGEVER"},
        {"TBL_113", "UITVOERING_ID", "UITVOERING"}}

    ''' <summary>The number of values written by the last "Uitvoeren".</summary>
    Public Property interface_intCountOfValuesConverted As Integer

    Private Sub Frm_803_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        cbConversie.SelectedIndex = 2
        cbAttribuut.SelectedIndex = 0
    End Sub

    Private Sub cbAttribuut_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbAttribuut.SelectedIndexChanged, cbConversie.SelectedIndexChanged
        lblMelding.Text = ""
        subLocalFillPreview()
    End Sub

    ''' <summary>
    ''' Lists the values that the chosen conversion changes; Tag = the ID of the value.
    ''' </summary>
    Private Sub subLocalFillPreview()
        lstvWaarden.BeginUpdate()
        lstvWaarden.Items.Clear()
        If cbAttribuut.SelectedIndex >= 0 And cbConversie.SelectedIndex >= 0 Then
            Dim intAttribute As Integer = cbAttribuut.SelectedIndex
            Dim strTable As String = arrLocalAttributes(intAttribute, 0)
            Dim strIDColumn As String = arrLocalAttributes(intAttribute, 1)
            Dim strTextColumn As String = arrLocalAttributes(intAttribute, 2)
            Dim dtValues As DataTable = funcParameterSelect("SELECT " & strTable & "." & strIDColumn & ", " & strTable & "." & strTextColumn & " FROM " & strTable &
                                                         " ORDER BY " & strTable & "." & strTextColumn, "Frm_803.Preview")
            If dtValues IsNot Nothing Then
                For Each drValue As DataRow In dtValues.Rows
                    Dim strOld As String = NZ_str(drValue(strTextColumn), "")
                    Dim strNew As String = DoTekstConversie(strOld, CShort(cbConversie.SelectedIndex + 1))
                    If String.Equals(strOld, strNew, StringComparison.Ordinal) Then Continue For
                    Dim lstvItem As New ListViewItem(strOld)
                    lstvItem.SubItems.Add(strNew)
                    lstvItem.Tag = NZ_int(drValue(strIDColumn), 0)
                    lstvItem.Checked = True
                    lstvWaarden.Items.Add(lstvItem)
                Next
            End If
        End If
        lstvWaarden.EndUpdate()
        btnUitvoeren.Enabled = lstvWaarden.Items.Count > 0
        If lblMelding.Text = "" Then lblMelding.Text = lstvWaarden.Items.Count & " waarde(n) te wijzigen."
    End Sub

    Private Sub btnUitvoeren_Click(sender As Object, e As System.EventArgs) Handles btnUitvoeren.Click
        Dim intAttribute As Integer = cbAttribuut.SelectedIndex
        If intAttribute < 0 Then Exit Sub
        Dim strTable As String = arrLocalAttributes(intAttribute, 0)
        Dim strSQL As String = "UPDATE " & strTable & " SET " & strTable & "." & arrLocalAttributes(intAttribute, 2) & " = ? WHERE " &
                               strTable & "." & arrLocalAttributes(intAttribute, 1) & " = ?"
        Dim intConverted As Integer = 0
        Dim intFailed As Integer = 0

        Cursor = Cursors.WaitCursor
        For Each lstvItem As ListViewItem In lstvWaarden.CheckedItems
            If funcParameterExecute(strSQL, "Frm_803.Convert", lstvItem.SubItems(1).Text, CInt(lstvItem.Tag)) >= 0 Then
                intConverted += 1
            Else
                intFailed += 1
            End If
        Next
        Cursor = Cursors.Default

        interface_intCountOfValuesConverted = intConverted
        lblMelding.Text = intConverted & " waarde(n) gewijzigd" & If(intFailed > 0, ", " & intFailed & " mislukt.", ".")
        subLocalFillPreview()
    End Sub

End Class
