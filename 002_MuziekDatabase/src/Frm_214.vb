Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Pushes an album flag (interface_strSelector "GEREMASTERD" or "ONGEMASTERD") with its new value
''' (interface_blNewValueID) down to the tracks of album interface_intAlbumID. All tracks are
''' listed per disc or side; those whose flag differs are checked. On OK the checked tracks get
''' the new value and interface_intCountOfTracksModified tells how many tracks changed.
''' </summary>
Public Class Frm_214

    Public Property interface_intAlbumID As Integer
    Public Property interface_strSelector As String = ""
    Public Property interface_blNewValueID As Boolean
    ''' <summary>
    ''' When this is Nothing, or the medium is not analogue, the first column is headed "Disc" and
    ''' shows plain numbers.
    ''' </summary>
    Public Property interface_Mediumtype As ClassOfMediumType
    ''' <summary>
    ''' Reset to 0 on Load and again on OK, so it only counts updates from the last OK.
    ''' </summary>
    Public Property interface_intCountOfTracksModified As Integer

    Private Sub Frm_214_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Any selector other than "ONGEMASTERD" is labelled "Geremasterd", but an unknown one
        ' still leaves the list empty because of the check below.
        Dim strFlag As String = If(interface_strSelector = "ONGEMASTERD", "Ongemasterd", "Geremasterd")
        Dim blSides As Boolean = Not IsNothing(interface_Mediumtype) AndAlso interface_Mediumtype.Type = enumMediumType.Analoog

        lblVraag.Text = "'" & strFlag & "' " & If(interface_blNewValueID, "aanzetten", "uitzetten") & " voor de aangevinkte tracks:"
        clmDiscOrSide.Text = If(blSides, "Kant", "Disc")
        clmHuidig.Text = strFlag
        interface_intCountOfTracksModified = 0

        lstvTracks.Items.Clear()
        ' For an unknown selector the labels are set but no tracks are listed; OK still closes
        ' with DialogResult.OK and a count of 0.
        If funcLocalColumn() = "" Then Exit Sub
        ' The column name can only be one of funcLocalColumn's fixed values. Its alias FLAG lets
        ' the same reading code serve both flags, and rows come ordered by disc or side, then
        ' track number.
        Dim dtTracks As DataTable = funcParameterSelect("SELECT TBL_503.TRACK_ID, TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER, TBL_101.ARTIEST, TBL_102.TITEL, TBL_503." & funcLocalColumn() & " AS FLAG " &
                                                     "FROM (TBL_503 LEFT JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID) LEFT JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID " &
                                                     "WHERE TBL_503.ALBUM_ID = ? ORDER BY TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER",
                                                     "Frm_214.Load", interface_intAlbumID)
        If dtTracks Is Nothing Then Exit Sub

        For Each drTrack As DataRow In dtTracks.Rows
            ' A track with no disc or side is shown as 1.
            Dim intDiscOrSide As Integer = NZ_int(drTrack("DISC_OR_SIDE"), 1)
            Dim blFlag As Boolean = NZ_bl(drTrack("FLAG"), False)
            ' On an analogue medium, side 2 becomes Chr(66) = "B". Side 27, or disc 2 of any other
            ' medium, stays "27" or "2".
            Dim lviTrack As New ListViewItem(If(blSides And intDiscOrSide >= 1 And intDiscOrSide <= 26, Chr(64 + intDiscOrSide).ToString, intDiscOrSide.ToString))
            lviTrack.SubItems.Add(NZ_str(drTrack("TRACKNUMMER"), ""))
            lviTrack.SubItems.Add(NZ_str(drTrack("ARTIEST"), ""))
            lviTrack.SubItems.Add(NZ_str(drTrack("TITEL"), ""))
            lviTrack.SubItems.Add(If(blFlag, "Ja", "Nee"))
            ' Tag: the track and its current value.
            lviTrack.Tag = New KeyValuePair(Of Integer, Boolean)(NZ_int(drTrack("TRACK_ID"), 0), blFlag)
            ' Only tracks whose current value differs from the new one start checked; the user can
            ' change that before OK.
            lviTrack.Checked = (blFlag <> interface_blNewValueID)
            lstvTracks.Items.Add(lviTrack)
        Next
        subAdjustColumnWidthsOfListviews(lstvTracks)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        interface_intCountOfTracksModified = 0
        If funcLocalColumn() <> "" Then
            ' Only checked rows are handled; unchecked rows keep their value.
            For Each lviTrack As ListViewItem In lstvTracks.CheckedItems
                Dim kvpTrack As KeyValuePair(Of Integer, Boolean) = lviTrack.Tag
                ' A track that already has the new value is not counted as changed.
                If kvpTrack.Value <> interface_blNewValueID Then
                    ' A track is counted only when the UPDATE reports at least one affected row.
                    If funcParameterExecute("UPDATE TBL_503 SET TBL_503." & funcLocalColumn() & " = ? WHERE TBL_503.TRACK_ID = ?",
                                         "Frm_214.Save", interface_blNewValueID, kvpTrack.Key) > 0 Then
                        interface_intCountOfTracksModified += 1
                    End If
                End If
            Next
        End If
        ' OK is returned even when nothing was changed, so callers should look at the count.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnAllesSelecteren_Click(sender As Object, e As System.EventArgs) Handles btnAllesSelecteren.Click
        For Each lviTrack As ListViewItem In lstvTracks.Items
            lviTrack.Checked = True
        Next
    End Sub

    Private Sub btnNietsSelecteren_Click(sender As Object, e As System.EventArgs) Handles btnNietsSelecteren.Click
        For Each lviTrack As ListViewItem In lstvTracks.Items
            lviTrack.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' The TBL_503 column of the selector; "" for an unknown selector.
    ''' </summary>
    Private Function funcLocalColumn() As String
        ' The match is exact, so a selector in another case counts as unknown and gives "".
        Select Case interface_strSelector
            Case "GEREMASTERD"
                Return "GEREMASTERD"
            Case "ONGEMASTERD"
                Return "ONGEMASTERD"
        End Select
        Return ""
    End Function

End Class
