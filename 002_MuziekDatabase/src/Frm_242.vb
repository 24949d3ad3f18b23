Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Asks how many empty tracks are added to the selected disc or side. On OK the number (1 - 99)
''' is in interface_intAantalToeTeVoegenTracks.
''' </summary>
Public Class Frm_242

    Public Property interface_intAantalToeTeVoegenTracks As Int16 = 1

    Private Sub Frm_242_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        nudAantal.Value = Math.Max(nudAantal.Minimum, Math.Min(nudAantal.Maximum, interface_intAantalToeTeVoegenTracks))
        nudAantal.Select(0, nudAantal.Text.Length)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        interface_intAantalToeTeVoegenTracks = CShort(funcNumericUpDownTypedValue(nudAantal))
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
