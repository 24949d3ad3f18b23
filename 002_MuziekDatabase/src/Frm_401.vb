Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Renumbers the tracks of one album: per disc or side (DISC_OR_SIDE) the tracks keep their
''' order (TRACKNUMMER, then TRACK_ID) and are numbered 1, 2, 3, ... without gaps or doubles.
''' The list shows the current and the new number before "Hernummeren" writes them.
''' </summary>
Public Class Frm_401

    ''' <summary>The album selected when the form opens (0 = none).</summary>
    Public Property interface_intAlbumID As Integer

    ''' <summary>The number of tracks whose number was changed by the last renumbering.</summary>
    Public Property interface_intCountOfTracksModified As Integer

    Private Sub Frm_401_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        subFillAlbumComboBox(cbAlbum, interface_intAlbumID)
        subLocalFillTracks()
    End Sub

    Private Sub cbAlbum_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbAlbum.SelectedIndexChanged
        interface_intAlbumID = funcSelectedAlbumID(cbAlbum)
        lblMelding.Text = ""
        subLocalFillTracks()
    End Sub

    ''' <summary>
    ''' Lists the tracks of the album in their order; Tag = TRACK_ID, the third column the number
    ''' the track gets.
    ''' </summary>
    Private Sub subLocalFillTracks()
        lstvTracks.BeginUpdate()
        lstvTracks.Items.Clear()
        If interface_intAlbumID <> 0 Then
            Dim objMediumType As ClassOfMediumType = GetMediumtypePropertiesNEW(NZ_int(DoLookUp("MEDIUMTYPE_ID", "TBL_502", "ALBUM_ID = " & interface_intAlbumID), 0))
            Dim blSides As Boolean = objMediumType IsNot Nothing AndAlso objMediumType.Type = enumMediumType.Analoog
            Dim dtTracks As DataTable = funcParameterSelect("SELECT TBL_503.TRACK_ID, TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER, TBL_102.TITEL " &
                                                         "FROM TBL_503 LEFT JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID " &
                                                         "WHERE TBL_503.ALBUM_ID = ? ORDER BY TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER, TBL_503.TRACK_ID",
                                                         "Frm_401.FillTracks", interface_intAlbumID)
            If dtTracks IsNot Nothing Then
                Dim intDisc As Integer = -1
                Dim intNewNumber As Integer = 0
                For Each drTrack As DataRow In dtTracks.Rows
                    Dim intTrackDisc As Integer = NZ_int(drTrack("DISC_OR_SIDE"), 1)
                    If intTrackDisc <> intDisc Then
                        intDisc = intTrackDisc
                        intNewNumber = 0
                    End If
                    intNewNumber += 1
                    Dim lstvItem As New ListViewItem(If(blSides And intTrackDisc >= 1 And intTrackDisc <= 26, Chr(64 + intTrackDisc).ToString, intTrackDisc.ToString))
                    lstvItem.SubItems.Add(NZ_str(drTrack("TRACKNUMMER"), ""))
                    lstvItem.SubItems.Add(intNewNumber.ToString)
                    lstvItem.SubItems.Add(NZ_str(drTrack("TITEL"), ""))
                    lstvItem.Tag = NZ_int(drTrack("TRACK_ID"), 0)
                    lstvTracks.Items.Add(lstvItem)
                Next
            End If
        End If
        lstvTracks.EndUpdate()
        btnHernummeren.Enabled = lstvTracks.Items.Count > 0
    End Sub

    Private Sub btnHernummeren_Click(sender As Object, e As System.EventArgs) Handles btnHernummeren.Click
        Dim intModified As Integer = 0
        Dim intFailed As Integer = 0
        For Each lstvItem As ListViewItem In lstvTracks.Items
            If lstvItem.SubItems(1).Text = lstvItem.SubItems(2).Text Then Continue For
            If funcParameterExecute("UPDATE TBL_503 SET TBL_503.TRACKNUMMER = ? WHERE TBL_503.TRACK_ID = ? AND TBL_503.ALBUM_ID = ?", "Frm_401.Renumber",
                                 CInt(lstvItem.SubItems(2).Text), CInt(lstvItem.Tag), interface_intAlbumID) > 0 Then
                intModified += 1
            Else
                intFailed += 1
            End If
        Next
        interface_intCountOfTracksModified = intModified
        subLocalFillTracks()
        lblMelding.Text = intModified & " track(s) hernummerd" & If(intFailed > 0, ", " & intFailed & " mislukt.", ".")
    End Sub

End Class
