Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Venster > Weergave aanpassen: which panels the desktop (Frm_005) shows (the artist and album
''' galleries, birthdays, deceased, quick search) and the size of the gallery pictures. OK stores
''' the settings (TBL_018) and opens the desktop again with them; with every panel off the
''' desktop is closed.
''' </summary>
Public Class Frm_808

    Private Sub Frm_808_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        chkGalerijArtiest.Checked = blGlobalMDV_Gallery_IsShown_Artist
        chkGalerijAlbum.Checked = blGlobalMDV_Gallery_IsShown_Album
        chkVerjaardagen.Checked = blGlobalMDV_Gallery_IsShown_Birthday
        chkOverleden.Checked = blGlobalMDV_Gallery_IsShown_Deceased
        chkSnelZoeken.Checked = blGlobalMDV_Gallery_IsShown_QuickSearch
        cbFotoArtiest.SelectedIndex = If(intGlobalMDV_PictureBoxSize_Artist >= 0 And intGlobalMDV_PictureBoxSize_Artist <= 2, intGlobalMDV_PictureBoxSize_Artist, 1)
        cbFotoAlbum.SelectedIndex = If(intGlobalMDV_PictureBoxSize_Album >= 0 And intGlobalMDV_PictureBoxSize_Album <= 2, intGlobalMDV_PictureBoxSize_Album, 1)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        blGlobalMDV_Gallery_IsShown_Artist = chkGalerijArtiest.Checked
        blGlobalMDV_Gallery_IsShown_Album = chkGalerijAlbum.Checked
        blGlobalMDV_Gallery_IsShown_Birthday = chkVerjaardagen.Checked
        blGlobalMDV_Gallery_IsShown_Deceased = chkOverleden.Checked
        blGlobalMDV_Gallery_IsShown_QuickSearch = chkSnelZoeken.Checked
        intGlobalMDV_PictureBoxSize_Artist = CShort(cbFotoArtiest.SelectedIndex)
        intGlobalMDV_PictureBoxSize_Album = CShort(cbFotoAlbum.SelectedIndex)
        If blConnectStatus Then subParameterSaveToConfigTable()

        ' The desktop builds its panels when it opens, so it is opened again.
        ' Closed once this modal dialog lets it: Mono ignores a Close while the dialog is open.
        If CheckIfFormIsOpened("Frm_005") Then Frm_000.BeginInvoke(New MethodInvoker(AddressOf Application.OpenForms("Frm_005").Close))
        If blConnectStatus AndAlso (chkGalerijArtiest.Checked Or chkGalerijAlbum.Checked Or chkVerjaardagen.Checked Or chkOverleden.Checked Or chkSnelZoeken.Checked) Then
            Dim frm005 As New Frm_005
            frm005.MdiParent = Frm_000
            frm005.Show()
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
