Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Shows the images of interface_lstImages (Discogs image addresses) to choose one. On OK the
''' chosen image is saved as JPEG in the artist photo folder (interface_strSelector "ARTIEST") or
''' the album cover folder (otherwise), and interface_strSelectedImageURL holds its file name in
''' that folder.
''' </summary>
Public Class Frm_702

    Public Property interface_lstImages As List(Of String) = New List(Of String)
    Public Property interface_strSelector As String = ""
    Public Property interface_strSelectedImageURL As String = ""

    Private pbxSelected As PictureBox

    Private Sub Frm_702_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If IsNothing(interface_lstImages) OrElse interface_lstImages.Count = 0 Then
            lblMelding.Text = "Er zijn geen afbeeldingen om uit te kiezen."
            Exit Sub
        End If

        ' The images are fetched one after the other; each appears as soon as it is in.
        Me.Cursor = Cursors.WaitCursor
        Dim intCount As Integer = 0
        For Each strImageURI As String In interface_lstImages
            lblMelding.Text = "Afbeelding " & (intCount + 1) & " van " & interface_lstImages.Count & " ophalen..."
            Application.DoEvents()
            If Me.IsDisposed Then Exit Sub
            Dim bmpImage As Bitmap = funcDiscogsGetImage(strImageURI)
            If Not IsNothing(bmpImage) Then
                Dim pbxImage As New PictureBox
                pbxImage.Size = New Size(160, 160)
                pbxImage.SizeMode = PictureBoxSizeMode.Zoom
                pbxImage.Margin = New Padding(4)
                pbxImage.Padding = New Padding(3)
                pbxImage.Cursor = Cursors.Hand
                pbxImage.Image = bmpImage
                pbxImage.Tag = strImageURI
                AddHandler pbxImage.Click, AddressOf pbxImage_Click
                AddHandler pbxImage.DoubleClick, AddressOf pbxImage_DoubleClick
                flpImages.Controls.Add(pbxImage)
                intCount += 1
            End If
        Next
        Me.Cursor = Cursors.Arrow
        lblMelding.Text = If(intCount = 0, "De afbeeldingen konden niet opgehaald worden.", "Kies een afbeelding.")
    End Sub

    Private Sub pbxImage_Click(sender As Object, e As System.EventArgs)
        If Not IsNothing(pbxSelected) Then pbxSelected.BackColor = flpImages.BackColor
        pbxSelected = CType(sender, PictureBox)
        pbxSelected.BackColor = SystemColors.Highlight
        btnOK.Enabled = True
    End Sub

    Private Sub pbxImage_DoubleClick(sender As Object, e As System.EventArgs)
        pbxImage_Click(sender, e)
        btnOK.PerformClick()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        If IsNothing(pbxSelected) Then Exit Sub

        Dim strFolder As String = If(interface_strSelector = "ARTIEST", strGlobalFolderArtistFoto, strGlobalFolderAlbumCover)
        ' Named after the moment of saving, like the album images fetched from Discogs.
        Dim strFileName As String = DateDiff("s", "#1-Jan-1970#", Now) & ".jpeg"
        Try
            pbxSelected.Image.Save(strFolder & strFileName, System.Drawing.Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            WriteToLog("", "Frm_702.btnOK_Click", 0, "EXCEPTION: " & ex.Message & "; file = " & strFolder & strFileName, True)
            lblMelding.Text = "De afbeelding kon niet bewaard worden in " & strFolder & "."
            Exit Sub
        End Try

        interface_strSelectedImageURL = strFileName
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
