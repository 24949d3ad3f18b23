Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Changes the medium type of an album: MEDIUMTYPE_ID of the album (TBL_502) and of all its
''' tracks (TBL_503). intReturnAlbumID is the album selected when the form opens (0 = the user
''' picks one) and, after a change, the album that was changed.
''' </summary>
Public Class Frm_412

    Public intReturnAlbumID As Integer

    Private Sub Frm_412_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        subFillAlbumComboBox(cbAlbum, intReturnAlbumID)
        subLocalShowMediumType()
    End Sub

    Private Sub cbAlbum_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbAlbum.SelectedIndexChanged
        lblMelding.Text = ""
        subLocalShowMediumType()
    End Sub

    ''' <summary>
    ''' Shows the current medium type of the chosen album and offers all medium types, the current
    ''' one selected.
    ''' </summary>
    Private Sub subLocalShowMediumType()
        Dim intAlbumID As Integer = funcSelectedAlbumID(cbAlbum)
        Dim intMediumTypeID As Integer = 0
        If intAlbumID <> 0 Then intMediumTypeID = NZ_int(DoLookUp("MEDIUMTYPE_ID", "TBL_502", "ALBUM_ID = " & intAlbumID), 0)
        txtHuidigMediumtype.Text = If(intMediumTypeID = 0, "", NZ_str(DoLookUp("NAME", "TBL_014", "MEDIUMTYPE_ID = " & intMediumTypeID), ""))
        subFillMediumTypeComboBox(cbMediumtype, intMediumTypeID)
        btnWijzigen.Enabled = intAlbumID <> 0
    End Sub

    Private Sub btnWijzigen_Click(sender As Object, e As System.EventArgs) Handles btnWijzigen.Click
        Dim intAlbumID As Integer = funcSelectedAlbumID(cbAlbum)
        Dim intMediumTypeID As Integer = funcSelectedID(cbMediumtype)
        If intAlbumID = 0 Or intMediumTypeID = 0 Then
            lblMelding.Text = "Kies een album en een mediumtype."
            Exit Sub
        End If

        If funcParameterExecute("UPDATE TBL_502 SET TBL_502.MEDIUMTYPE_ID = ? WHERE TBL_502.ALBUM_ID = ?", "Frm_412.Change", intMediumTypeID, intAlbumID) < 0 OrElse
           funcParameterExecute("UPDATE TBL_503 SET TBL_503.MEDIUMTYPE_ID = ? WHERE TBL_503.ALBUM_ID = ?", "Frm_412.Change", intMediumTypeID, intAlbumID) < 0 Then
            lblMelding.Text = "Het mediumtype kon niet gewijzigd worden."
            Exit Sub
        End If
        intReturnAlbumID = intAlbumID
        subFillAlbumComboBox(cbAlbum, intAlbumID)
        subLocalShowMediumType()
        lblMelding.Text = "Het mediumtype is gewijzigd in " & cbMediumtype.Text & "."
    End Sub

    Private Sub btnSluiten_Click(sender As Object, e As System.EventArgs) Handles btnSluiten.Click
        Me.Close()
    End Sub

End Class
