''' <summary>
''' "Database exporteren": writes the artists, albums or tracks of the open database to a
''' ;-separated CSV file (_Mod_Export), with progress on pgbVoortgang.
''' </summary>
Public Class Frm_410

    ''' <summary>
    ''' The Export button is enabled only while the path box holds something other than spaces.
    ''' </summary>
    Private Sub txtBestand_TextChanged(sender As Object, e As EventArgs) Handles txtBestand.TextChanged
        btnExporteren.Enabled = (txtBestand.Text.Trim.Length > 0)
    End Sub

    Private Sub btnBladeren_Click(sender As Object, e As EventArgs) Handles btnBladeren.Click
        ' The suggested file name follows the chosen kind and is set before the dialog opens, so
        ' the dialog shows it as its default.
        If rbArtiesten.Checked Then
            SaveFileDialog1.FileName = "Artiesten.csv"
        ElseIf rbAlbums.Checked Then
            SaveFileDialog1.FileName = "Albums.csv"
        Else
            SaveFileDialog1.FileName = "Tracks.csv"
        End If
        If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            txtBestand.Text = SaveFileDialog1.FileName
        End If
    End Sub

    Private Sub btnExporteren_Click(sender As Object, e As EventArgs) Handles btnExporteren.Click
        Dim _result As _Mod_Export.classExportDataResult
        Dim _strSoort As String
        ' An empty list exports every record.
        Dim _lstIDs As New List(Of Integer)
        lblResultaat.Text = ""
        Me.Cursor = Cursors.WaitCursor
        ' The kind follows the radio buttons: Artiesten, then Albums, and tracks when neither is
        ' checked.
        If rbArtiesten.Checked Then
            _strSoort = "artiesten"
            _result = funcExportArtistData(_lstIDs, txtBestand.Text, Me)
        ElseIf rbAlbums.Checked Then
            _strSoort = "albums"
            _result = funcExportAlbumData(_lstIDs, txtBestand.Text, Me)
        Else
            _strSoort = "tracks"
            _result = funcExportTrackData(_lstIDs, txtBestand.Text, Me)
        End If
        Me.Cursor = Cursors.Arrow
        ' The progress bar is hidden after every export, whether it failed or not.
        pgbVoortgang.Visible = False
        ' A nonzero ErrorNumber goes to ErrorHandling along with the file path. Otherwise the
        ' count is shown, for example 12 albums gives "12 albums geëxporteerd naar …".
        If _result.ErrorNumber <> 0 Then
            ErrorHandling(_result.ErrorNumber, Me.Text, Me, txtBestand.Text)
        Else
            lblResultaat.Text = _result.RecordsExported & " " & _strSoort & " geëxporteerd naar " & txtBestand.Text & "."
        End If
    End Sub

    Private Sub btnSluiten_Click(sender As Object, e As EventArgs) Handles btnSluiten.Click
        Me.Close()
    End Sub

End Class
