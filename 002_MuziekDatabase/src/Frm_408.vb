Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Duplicates an album: its TBL_502 row and all its TBL_503 tracks are copied, the copy under a
''' new ALBUM_ID and new TRACK_IDs (GetMax + 1) and with today as DATUM_IN/DATUM_WIJZIG. The links
''' that belong to one album or track only (the image collection, the credit collections, the
''' Discogs link and the audio fragments) are not carried over, so editing the copy leaves the
''' original as it is.
''' </summary>
Public Class Frm_408

    ''' <summary>The album selected when the form opens (0 = none).</summary>
    Public Property interface_intAlbumID As Integer

    ''' <summary>The ALBUM_ID of the last copy made (0 = none).</summary>
    Public Property interface_intNewAlbumID As Integer

    Private Sub Frm_408_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        subFillAlbumComboBox(cbAlbum, interface_intAlbumID)
    End Sub

    Private Sub btnDupliceren_Click(sender As Object, e As System.EventArgs) Handles btnDupliceren.Click
        Dim intAlbumID As Integer = funcSelectedAlbumID(cbAlbum)
        If intAlbumID = 0 Then
            lblMelding.Text = "Kies eerst een album."
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        Dim intNewAlbumID As Integer = funcDuplicateAlbum(intAlbumID)
        Cursor = Cursors.Default
        If intNewAlbumID = 0 Then
            lblMelding.Text = "Het album kon niet (volledig) gedupliceerd worden."
        Else
            interface_intNewAlbumID = intNewAlbumID
            subFillAlbumComboBox(cbAlbum, intAlbumID)
            lblMelding.Text = "Het album is gedupliceerd (nieuw album-ID " & intNewAlbumID & ")."
        End If
    End Sub

    ''' <summary>
    ''' Copies the album and its tracks; returns the new ALBUM_ID, or 0 when a row could not be
    ''' written.
    ''' </summary>
    Private Function funcDuplicateAlbum(ByVal intAlbumID As Integer) As Integer
        Dim dtAlbum As DataTable = funcParameterSelect("SELECT * FROM TBL_502 WHERE TBL_502.ALBUM_ID = ?", "Frm_408.Duplicate", intAlbumID)
        If dtAlbum Is Nothing OrElse dtAlbum.Rows.Count = 0 Then Return 0
        Dim dtTracks As DataTable = funcParameterSelect("SELECT * FROM TBL_503 WHERE TBL_503.ALBUM_ID = ? ORDER BY TBL_503.TRACK_ID", "Frm_408.Duplicate", intAlbumID)
        If dtTracks Is Nothing Then Return 0

        Dim dtNow As Date = Now
        dtNow = dtNow.AddTicks(-(dtNow.Ticks Mod TimeSpan.TicksPerSecond))
        Dim intNewAlbumID As Integer = GetMax("ALBUM_ID", "TBL_502") + 1

        Dim dicAlbum As New Dictionary(Of String, Object) From {
            {"ALBUM_ID", intNewAlbumID}, {"DATUM_IN", dtNow}, {"DATUM_WIJZIG", dtNow},
            {"IMAGE_COLLECTION_ID", Nothing}, {"CREDIT_VERZAMELING_ID", Nothing}, {"DISCOGS_ID", Nothing}}
        If Not funcLocalCopyRow("TBL_502", "502_ID", dtAlbum.Rows(0), dicAlbum) Then Return 0

        Dim intNewTrackID As Integer = GetMax("TRACK_ID", "TBL_503")
        For Each drTrack As DataRow In dtTracks.Rows
            intNewTrackID += 1
            Dim dicTrack As New Dictionary(Of String, Object) From {
                {"TRACK_ID", intNewTrackID}, {"ALBUM_ID", intNewAlbumID}, {"DATUM_IN", dtNow}, {"DATUM_WIJZIG", dtNow},
                {"CREDITVERZAMELING_ID", Nothing}, {"SOUND_ID", Nothing}}
            If Not funcLocalCopyRow("TBL_503", "503_ID", drTrack, dicTrack) Then Return 0
        Next
        Return intNewAlbumID
    End Function

    ''' <summary>
    ''' Inserts a copy of drSource into strTable: every column except the counter strKeyColumn,
    ''' with the values of dicValues in place of the source's.
    ''' </summary>
    Private Function funcLocalCopyRow(ByVal strTable As String, ByVal strKeyColumn As String, ByVal drSource As DataRow, ByVal dicValues As Dictionary(Of String, Object)) As Boolean
        Dim lstColumns As New List(Of String)
        Dim lstValues As New List(Of Object)
        For Each dcColumn As DataColumn In drSource.Table.Columns
            If dcColumn.ColumnName.ToUpper = strKeyColumn Then Continue For
            If dicValues.ContainsKey(dcColumn.ColumnName.ToUpper) Then
                lstValues.Add(dicValues(dcColumn.ColumnName.ToUpper))
            Else
                lstValues.Add(drSource(dcColumn))
            End If
            lstColumns.Add(dcColumn.ColumnName)
        Next
        Dim strSQL As String = "INSERT INTO " & strTable & " ( " & String.Join(", ", lstColumns) & " ) VALUES ( " &
                               String.Join(", ", Enumerable.Repeat("?", lstColumns.Count)) & " )"
        Return funcParameterExecute(strSQL, "Frm_408.CopyRow", lstValues.ToArray) = 1
    End Function

End Class
