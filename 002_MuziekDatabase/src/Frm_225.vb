Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Adds an item to the wish list (TBL_011), or, given the ID of an item, changes it. The title
''' is required. A new item enters the list today (DATUM_IN_VERLANGLIJST); ticking "Verkregen"
''' sets STATUS and the date it left the list (DATUM_UIT_VERLANGLIJST). DialogResult.OK tells the
''' caller the item was saved; interface_intItemID is then its ID.
''' </summary>
Public Class Frm_225

    ''' <summary>
    ''' 0 means a new item. After a successful insert it holds the new ID.
    ''' </summary>
    Public Property interface_intItemID As Integer

    ''' <summary>
    ''' The STATUS as loaded, which stays False for a new item; on save it chooses between the two
    ''' UPDATE statements.
    ''' </summary>
    Private blLocalStatusOld As Boolean

    ''' <summary>
    ''' intItemID 0 (or Nothing) adds a new item; another value edits the item with that ID.
    ''' </summary>
    Public Sub New(ByVal intItemID As Integer)
        InitializeComponent()
        interface_intItemID = intItemID
    End Sub

    Private Sub Frm_225_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Index 1 is priority 2, the same default used when nothing is chosen or a stored priority
        ' is missing.
        cbPrioriteit.SelectedIndex = 1
        If interface_intItemID = 0 Then Exit Sub

        Me.Text = "Verlanglijst item wijzigen"
        Dim dtItem As DataTable = funcParameterSelect("SELECT TBL_011.ARTIEST, TBL_011.TITEL, TBL_011.UITVOERING, TBL_011.JAAR, TBL_011.TIJD, TBL_011.INFO, " &
                                                   "TBL_011.PRIORITEIT_INT, TBL_011.STATUS FROM TBL_011 WHERE TBL_011.ID = ?", "Frm_225.Load", interface_intItemID)
        ' When the ID is not found, the form falls back to adding a new item and clears the ID.
        If dtItem Is Nothing OrElse dtItem.Rows.Count = 0 Then
            interface_intItemID = 0
            Me.Text = "Verlanglijst item toevoegen"
            Exit Sub
        End If
        Dim drItem As DataRow = dtItem.Rows(0)
        txtArtiest.Text = NZ_str(drItem("ARTIEST"), "")
        txtTitel.Text = NZ_str(drItem("TITEL"), "")
        txtUitvoering.Text = NZ_str(drItem("UITVOERING"), "")
        txtJaar.Text = NZ_str(drItem("JAAR"), "")
        txtTijd.Text = NZ_str(drItem("TIJD"), "")
        txtInfo.Text = NZ_str(drItem("INFO"), "")
        Dim intPrioriteit As Integer = NZ_int(drItem("PRIORITEIT_INT"), 2)
        ' A stored priority outside 1..3 leaves the default index 1 in place.
        If intPrioriteit >= 1 And intPrioriteit <= 3 Then cbPrioriteit.SelectedIndex = intPrioriteit - 1
        blLocalStatusOld = NZ_bl(drItem("STATUS"), False)
        chkVerkregen.Checked = blLocalStatusOld
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        ' The title is the only required field; text made only of spaces is rejected.
        If txtTitel.Text.Trim = "" Then
            lblMelding.Text = "Vul een titel in."
            lblMelding.Visible = True
            txtTitel.Focus()
            Exit Sub
        End If

        ' The list index is 0-based and the priority 1-based: index 0 gives 1, and no selection
        ' gives 2.
        Dim intPrioriteit As Integer = If(cbPrioriteit.SelectedIndex < 0, 2, cbPrioriteit.SelectedIndex + 1)
        Dim objArtiest As Object = funcReturnNullableString(txtArtiest.Text.Trim)
        Dim objUitvoering As Object = funcReturnNullableString(txtUitvoering.Text.Trim)
        Dim objJaar As Object = funcReturnNullableString(txtJaar.Text.Trim)
        Dim objTijd As Object = funcReturnNullableString(txtTijd.Text.Trim)
        ' Unlike the other fields, the info text is not trimmed.
        Dim objInfo As Object = funcReturnNullableString(txtInfo.Text)
        Dim intRows As Integer

        If interface_intItemID = 0 Then
            ' The new ID is the highest ID in TBL_011 plus 1.
            Dim intNewID As Integer = GetMax("ID", "TBL_011") + 1
            ' PRIORITEIT gets the combo box text and PRIORITEIT_INT its number. An item already
            ' ticked as obtained also gets today as its exit date.
            intRows = funcParameterExecute("INSERT INTO TBL_011 ( ID, ARTIEST, TITEL, UITVOERING, JAAR, TIJD, INFO, PRIORITEIT, PRIORITEIT_INT, STATUS, DATUM_IN_VERLANGLIJST, DATUM_UIT_VERLANGLIJST ) " &
                                        "VALUES ( ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? )", "Frm_225.Add",
                                        intNewID, objArtiest, txtTitel.Text.Trim, objUitvoering, objJaar, objTijd, objInfo, cbPrioriteit.Text, intPrioriteit,
                                        chkVerkregen.Checked, Today, If(chkVerkregen.Checked, CObj(Today), Nothing))
            ' The new ID is handed to the caller only when the insert affected a row.
            If intRows > 0 Then interface_intItemID = intNewID
        ElseIf chkVerkregen.Checked = blLocalStatusOld Then
            intRows = funcParameterExecute("UPDATE TBL_011 SET TBL_011.ARTIEST = ?, TBL_011.TITEL = ?, TBL_011.UITVOERING = ?, TBL_011.JAAR = ?, TBL_011.TIJD = ?, " &
                                        "TBL_011.INFO = ?, TBL_011.PRIORITEIT = ?, TBL_011.PRIORITEIT_INT = ? WHERE TBL_011.ID = ?", "Frm_225.Edit",
                                        objArtiest, txtTitel.Text.Trim, objUitvoering, objJaar, objTijd, objInfo, cbPrioriteit.Text, intPrioriteit, interface_intItemID)
        Else
            ' When the status changed, ticking it sets the exit date to today and unticking it
            ' clears the date.
            intRows = funcParameterExecute("UPDATE TBL_011 SET TBL_011.ARTIEST = ?, TBL_011.TITEL = ?, TBL_011.UITVOERING = ?, TBL_011.JAAR = ?, TBL_011.TIJD = ?, " &
                                        "TBL_011.INFO = ?, TBL_011.PRIORITEIT = ?, TBL_011.PRIORITEIT_INT = ?, TBL_011.STATUS = ?, TBL_011.DATUM_UIT_VERLANGLIJST = ? WHERE TBL_011.ID = ?", "Frm_225.Edit",
                                        objArtiest, txtTitel.Text.Trim, objUitvoering, objJaar, objTijd, objInfo, cbPrioriteit.Text, intPrioriteit,
                                        chkVerkregen.Checked, If(chkVerkregen.Checked, CObj(Today), Nothing), interface_intItemID)
        End If

        ' On failure the form stays open with a message, and DialogResult is not set.
        If intRows > 0 Then
            Me.DialogResult = DialogResult.OK
        Else
            lblMelding.Text = "Het item kon niet in de database bewaard worden."
            lblMelding.Visible = True
        End If
    End Sub

End Class
