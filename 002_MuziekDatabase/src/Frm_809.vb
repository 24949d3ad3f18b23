Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Beheer > Bestanden beheren: lists the files in one of the program's folders (album covers,
''' artist photos, label logos, audio fragments; set in Frm_804) with whether the database uses
''' them, and deletes the ticked files that it does not use. A file counts as used when its path
''' below the folder, or its name, is stored in the database (TBL_041.IMAGE_NAME, TBL_501.FOTO,
''' TBL_105.LOGO or LABEL_ID.LOGO, TBL_029.SOUND_FILE).
''' </summary>
Public Class Frm_809

    Private Sub Frm_809_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        cbSoort.SelectedIndex = 0
    End Sub

    Private Sub cbSoort_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbSoort.SelectedIndexChanged, chkAlleenOngebruikt.CheckedChanged
        lblMelding.Text = ""
        subRefreshList()
    End Sub

    Private Function funcLocalFolder() As String
        Select Case cbSoort.SelectedIndex
            Case 0 : Return strGlobalFolderAlbumCover
            Case 1 : Return strGlobalFolderArtistFoto
            Case 2 : Return strGlobalFolderlabelLogo
            Case 3 : Return strGlobalFoldersAudioSnippets
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' The file references the database holds for the chosen kind of file, in upper case, each
    ''' as stored and as bare file name.
    ''' </summary>
    Private Function funcLocalUsedNames() As HashSet(Of String)
        Dim hsUsed As New HashSet(Of String)
        Dim strSQL As String = ""
        Select Case cbSoort.SelectedIndex
            Case 0 : strSQL = "SELECT TBL_041.IMAGE_NAME AS BESTAND FROM TBL_041"
            Case 1 : strSQL = "SELECT TBL_501.FOTO AS BESTAND FROM TBL_501 WHERE TBL_501.FOTO IS NOT NULL"
            Case 2 : strSQL = "SELECT TBL_105.LABEL_ID, TBL_105.LOGO AS BESTAND FROM TBL_105 WHERE TBL_105.LOGO IS NOT NULL"
            Case 3 : strSQL = "SELECT TBL_029.SOUND_FILE AS BESTAND FROM TBL_029 WHERE TBL_029.SOUND_FILE IS NOT NULL"
        End Select
        If strSQL = "" Then Return hsUsed
        Dim dtUsed As DataTable = funcParameterSelect(strSQL, "Frm_809.UsedNames")
        If dtUsed Is Nothing Then Return Nothing
        For Each drUsed As DataRow In dtUsed.Rows
            Dim strName As String = NZ_str(drUsed("BESTAND"), "").Trim
            If strName = "" Then Continue For
            subLocalAddName(hsUsed, strName)
            If cbSoort.SelectedIndex = 2 Then subLocalAddName(hsUsed, NZ_int(drUsed("LABEL_ID"), 0) & "." & strName.TrimStart("."c))
        Next
        Return hsUsed
    End Function

    Private Sub subLocalAddName(ByVal hsUsed As HashSet(Of String), ByVal strName As String)
        strName = strName.Replace("/", "\").TrimStart("\"c).ToUpper
        hsUsed.Add(strName)
        hsUsed.Add(strName.Substring(strName.LastIndexOf("\"c) + 1))
    End Sub

    ''' <summary>
    ''' Lists the files of the chosen folder and its subfolders; Tag = full path, the unused ones
    ''' can be ticked for deletion.
    ''' </summary>
    Public Sub subRefreshList()
        lstvBestanden.BeginUpdate()
        lstvBestanden.Items.Clear()
        Dim strFolder As String = funcLocalFolder()
        lblMap.Text = If(strFolder = "", "Er is geen map ingesteld (Beheer > Instellingen).", "Map: " & strFolder)
        If strFolder <> "" AndAlso Directory.Exists(strFolder) Then
            Dim hsUsed As HashSet(Of String) = funcLocalUsedNames()
            If hsUsed Is Nothing Then
                lblMelding.Text = "De database kon niet gelezen worden."
            Else
                Dim strRoot As String = strFolder.TrimEnd("\"c, "/"c)
                Dim intUnused As Integer = 0
                For Each strFile As String In Directory.GetFiles(strRoot, "*", SearchOption.AllDirectories)
                    Dim strRelative As String = strFile.Substring(strRoot.Length).Replace("/", "\").TrimStart("\"c)
                    Dim blUsed As Boolean = hsUsed.Contains(strRelative.ToUpper) OrElse hsUsed.Contains(Path.GetFileName(strFile).ToUpper)
                    If Not blUsed Then intUnused += 1
                    If blUsed And chkAlleenOngebruikt.Checked Then Continue For
                    Dim lstvItem As New ListViewItem(strRelative)
                    lstvItem.SubItems.Add(Math.Ceiling(New FileInfo(strFile).Length / 1024).ToString("N0"))
                    lstvItem.SubItems.Add(If(blUsed, "Ja", "Nee"))
                    If blUsed Then lstvItem.ForeColor = SystemColors.GrayText
                    lstvItem.Tag = strFile
                    lstvBestanden.Items.Add(lstvItem)
                Next
                If lblMelding.Text = "" Then lblMelding.Text = lstvBestanden.Items.Count & " bestand(en) getoond, " & intUnused & " niet in gebruik."
            End If
        ElseIf strFolder <> "" Then
            lblMap.Text = "De map " & strFolder & " bestaat niet."
        End If
        lstvBestanden.EndUpdate()
    End Sub

    Private Sub lstvBestanden_ItemChecked(sender As Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles lstvBestanden.ItemChecked
        ' Only files the database does not use can be ticked for deletion: the tick is undone once set
        ' (Mono ignores a NewValue changed in ItemCheck).
        If e.Item.Checked AndAlso e.Item.SubItems.Count > 2 AndAlso e.Item.SubItems(2).Text = "Ja" Then
            e.Item.Checked = False
        End If
    End Sub

    Private Sub btnVerwijderen_Click(sender As Object, e As System.EventArgs) Handles btnVerwijderen.Click
        If lstvBestanden.CheckedItems.Count = 0 Then
            lblMelding.Text = "Vink eerst de ongebruikte bestanden aan die verwijderd moeten worden."
            Exit Sub
        End If
        If Not CustomMessagebox(Me.Text, Me, lstvBestanden.CheckedItems.Count & " bestand(en) definitief verwijderen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then Exit Sub

        Dim intDeleted As Integer = 0
        Dim intFailed As Integer = 0
        For Each lstvItem As ListViewItem In lstvBestanden.CheckedItems
            Try
                File.Delete(CStr(lstvItem.Tag))
                intDeleted += 1
            Catch ex As Exception
                WriteToLog("", "Frm_809.Delete", 0, "EXCEPTION: " & ex.Message & "; " & CStr(lstvItem.Tag), True)
                intFailed += 1
            End Try
        Next
        subRefreshList()
        lblMelding.Text = intDeleted & " bestand(en) verwijderd" & If(intFailed > 0, ", " & intFailed & " mislukt.", ".")
    End Sub

    Private Sub btnSluiten_Click(sender As Object, e As System.EventArgs) Handles btnSluiten.Click
        Me.Close()
    End Sub

End Class
