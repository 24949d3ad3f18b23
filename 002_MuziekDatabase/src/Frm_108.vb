' Keeps the artist search criterion in step with the user's input. Choosing an emptiness condition
' disables the four value controls; any other condition enables them. The value combo box and the
' text box both write to one shared string, so the last of their events decides what it holds.
Partial Public Class Frm_108
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbConditionArtiest As System.Windows.Forms.ComboBox
    Friend WithEvents txtValueArtiest As System.Windows.Forms.TextBox
    Friend WithEvents cbValueArtiest As System.Windows.Forms.ComboBox
    Friend WithEvents dtpArtiest As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkArtiest As System.Windows.Forms.CheckBox

    Dim strValueArtiest As String

#Region "Artiestengegevens"
    ''' <summary>
    ''' Focus is requested before the enabled states below are updated.
    ''' </summary>
    Private Sub cbConditionArtiest_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cbConditionArtiest.SelectedValueChanged
        If txtValueArtiest.Visible = True Then
            txtValueArtiest.Focus()
        End If
        If cbConditionArtiest.Text = "Is leeg" Or cbConditionArtiest.Text = "Is niet leeg" Then
            cbValueArtiest.Enabled = False
            txtValueArtiest.Enabled = False
            chkArtiest.Enabled = False
            dtpArtiest.Enabled = False
        Else
            cbValueArtiest.Enabled = True
            txtValueArtiest.Enabled = True
            chkArtiest.Enabled = True
            dtpArtiest.Enabled = True
        End If
    End Sub

    Private Sub cbValueArtiest_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cbValueArtiest.SelectedValueChanged
        ' Any other text leaves strValueArtiest unchanged. CStr on a Boolean yields "False" or
        ' "True", mixed case unlike the literals above.
        Select Case cbValueArtiest.Text
            Case "Man"
                strValueArtiest = "FALSE"
            Case "Vrouw"
                strValueArtiest = "TRUE"
            Case "Band"
                strValueArtiest = CStr(False)
            Case "Persoon"
                strValueArtiest = CStr(True)
            Case "Geaccordeerd"
                strValueArtiest = "GECONTROLEERD"
            Case "Niet geaccordeerd"
                strValueArtiest = "NIET_GECONTROLEERD"
        End Select
    End Sub

    ''' <summary>
    ''' Leave fires as focus departs, so typed text replaces any earlier combo box choice.
    ''' </summary>
    Private Sub txtValueArtiest_Leave(sender As System.Object, e As System.EventArgs) Handles txtValueArtiest.Leave
        strValueArtiest = txtValueArtiest.Text
    End Sub

#End Region

End Class
