' Event handlers for a form where the user corrects album and track data taken from an external
' source. Album edits (artist, title, year) and track edits (disc or side, track number, artist,
' title) each open Frm_601 as a modal input box; on OK the result is written both to the visible
' ListView row and to the entry behind it. Each track row's Tag holds the index of its entry in
' lstOfTracks, and every edit, combine and removal keeps that link intact. Combining merges
' several rows into the first selected one, sums their durations with funcLocalSumTrackDuration
' and renumbers the remaining tracks per disc or side. The remaining handlers size the track
' columns and enable the Next button from the current selection or input.
Imports MuziekDatabase.MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backing data for the rows of lstvTracks; a row's Tag is its index here, so any insert or
    ''' removal must keep the Tags in step.
    ''' </summary>
    Private lstOfTracks As List(Of ClassFileNameImport)
    ''' <summary>
    ''' Chooses whether the disc-or-side editor asks for a disc number (True) or a side letter
    ''' (False) when the data came from Discogs.
    ''' </summary>
    Private blSelectedDiscogsAlbumIsCD As Boolean
    ''' <summary>
    ''' Holds a count despite its prefix; it caps the disc number for a CD, and for other formats it
    ''' is doubled into a side count.
    ''' </summary>
    Private blSelectedDiscogsAlbumQuantity As Short
    ''' <summary>
    ''' Compared with "Discogs", "BNI" and "FreeDB" to decide which kind of disc-or-side input the
    ''' track editor asks for.
    ''' </summary>
    Private strExternalDataMethod As String

    ''' <summary>
    ''' Controls that other handlers in this class use through their events or Enabled state.
    ''' </summary>
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents tsmiExternalDataEditTrackDiscOrSide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExternalDataEditTrackTracknummer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExternalDataEditTrackArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExternaldataEditTrackTitel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExternalDataEditTrackCombineTracks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstvAlbumsToBeCompleted As System.Windows.Forms.ListView
    Friend WithEvents txtSearchForAlbumToBeCompletedArtist As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchForAlbumToBeCompletedTitle As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Single-track edits need at least one selected row, and combining needs at least two, because
    ''' the combine handler merges later rows into the first one.
    ''' </summary>
    Private Sub cmsExternalDataEditTrackData_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsExternalDataEditTrackData.Opening
        ' This will enable/disable the menu-item based on the number of selected tracks.
        If lstvTracks.SelectedItems.Count = 0 Then
            tsmiExternalDataEditTrackDiscOrSide.Enabled = False
            tsmiExternalDataEditTrackTracknummer.Enabled = False
            tsmiExternalDataEditTrackArtiest.Enabled = False
            tsmiExternaldataEditTrackTitel.Enabled = False
            tsmiExternalDataEditTrackCombineTracks.Enabled = False
        ElseIf lstvTracks.SelectedItems.Count = 1 Then
            tsmiExternalDataEditTrackDiscOrSide.Enabled = True
            tsmiExternalDataEditTrackTracknummer.Enabled = True
            tsmiExternalDataEditTrackArtiest.Enabled = True
            tsmiExternaldataEditTrackTitel.Enabled = True
            tsmiExternalDataEditTrackCombineTracks.Enabled = False
        Else
            tsmiExternalDataEditTrackDiscOrSide.Enabled = True
            tsmiExternalDataEditTrackTracknummer.Enabled = True
            tsmiExternalDataEditTrackArtiest.Enabled = True
            tsmiExternaldataEditTrackTitel.Enabled = True
            tsmiExternalDataEditTrackCombineTracks.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Edits the artist of the selected album row; it assumes one row is selected because it reads
    ''' SelectedItems(0) without checking.
    ''' </summary>
    Private Sub tsmiExternaldataEditAlbumArtiest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExternaldataEditAlbumArtiest.Click
        Dim lviExternaldataItem As New cstmListviewItemAlbum
        lviExternaldataItem = lstvAlbums.SelectedItems(0)

        Dim frmPopupInputbox As New Frm_601
        frmPopupInputbox.strReturnItemType = "ARTIEST"
        frmPopupInputbox.strReturnItem = lviExternaldataItem.DiscogsArtist
        DoCenterPopupForm(frmPopupInputbox, Me)
        frmPopupInputbox.ShowDialog()

        If frmPopupInputbox.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The new value goes to the row, to the shared MyAlbumArtistData and, below, to the
            ' row text.
            lviExternaldataItem.DiscogsArtist = frmPopupInputbox.strReturnItem
            MyAlbumArtistData.strArtist = frmPopupInputbox.strReturnItem
            ' The header of the first column shows the layout: "Album" puts "artist - title" in
            ' one cell, while "Artiest" shows the artist alone with the title in subitem 1.
            If lstvAlbums.Columns.Item(0).Text = "Album" Then
                lviExternaldataItem.Text = lviExternaldataItem.DiscogsArtist + " - " + lviExternaldataItem.DiscogsTitle
            ElseIf lstvAlbums.Columns.Item(0).Text = "Artiest" Then
                lviExternaldataItem.Text = lviExternaldataItem.DiscogsArtist
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the artist edit, but stores the result in strAlbumTitel and in the title part
    ''' of the row.
    ''' </summary>
    Private Sub tsmiExternalDataEditAlbumTitel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExternalDataEditAlbumTitel.Click
        Dim lviExternaldataItem As New cstmListviewItemAlbum
        lviExternaldataItem = lstvAlbums.SelectedItems(0)

        Dim frmPopupInputbox As New Frm_601
        frmPopupInputbox.strReturnItemType = "TITEL"
        frmPopupInputbox.strReturnItem = lviExternaldataItem.DiscogsTitle
        DoCenterPopupForm(frmPopupInputbox, Me)
        frmPopupInputbox.ShowDialog()

        If frmPopupInputbox.DialogResult = Windows.Forms.DialogResult.OK Then
            lviExternaldataItem.DiscogsTitle = frmPopupInputbox.strReturnItem
            strAlbumTitel = frmPopupInputbox.strReturnItem
            If lstvAlbums.Columns.Item(0).Text = "Album" Then
                lviExternaldataItem.Text = lviExternaldataItem.DiscogsArtist + " - " + lviExternaldataItem.DiscogsTitle
            ElseIf lstvAlbums.Columns.Item(0).Text = "Artiest" Then
                ' In the "Artiest" layout the title lives in subitem 1, so only that cell changes.
                lviExternaldataItem.SubItems(1).Text = lviExternaldataItem.DiscogsTitle
            End If
        End If
    End Sub

    ''' <summary>
    ''' The year typed in passes through DoDeleteHaakje and then ReturnJaar, and only that result is
    ''' stored in the row and in strAlbumJaar.
    ''' </summary>
    Private Sub tsmiExternalDataEditAlbumJaar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExternalDataEditAlbumJaar.Click
        Dim lviExternaldataItem As New cstmListviewItemAlbum
        lviExternaldataItem = lstvAlbums.SelectedItems(0)

        Dim frmPopupInputbox As New Frm_601
        frmPopupInputbox.strReturnItemType = "JAAR"
        frmPopupInputbox.strReturnItem = lviExternaldataItem.DiscogsYear
        DoCenterPopupForm(frmPopupInputbox, Me)
        frmPopupInputbox.ShowDialog()

        If frmPopupInputbox.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim strNewAlbumYear As String = DoDeleteHaakje(frmPopupInputbox.strReturnItem)
            Dim strReturnJaar As String = ReturnJaar(strNewAlbumYear, Me)
            lviExternaldataItem.DiscogsYear = strReturnJaar
            strAlbumJaar = strReturnJaar

            Dim shtYearColumn As Short
            ' Finds the year column by its header text. If no header reads "Jaar", the index stays
            ' 0 and the first column is overwritten.
            For Each columnItem As ColumnHeader In lstvAlbums.Columns
                If columnItem.Text = "Jaar" Then
                    shtYearColumn = columnItem.Index
                End If
            Next
            lviExternaldataItem.SubItems.Item(shtYearColumn).Text = lviExternaldataItem.DiscogsYear
        End If
    End Sub

    ''' <summary>
    ''' Sets the disc or side of every selected track to one value and rebuilds each track's sort
    ''' key.
    ''' </summary>
    Private Sub tsmiExternalDataEditTrackDiscOrSide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExternalDataEditTrackDiscOrSide.Click

        Dim frmPopupInputbox As New Frm_601
        ' For Discogs data a CD asks for a disc up to the album quantity, while other formats ask
        ' for a side up to twice that quantity. For example, 2 records allow 4 sides. BNI and
        ' FreeDB always ask for a disc, with no maximum set here.
        If strExternalDataMethod = "Discogs" Then
            If blSelectedDiscogsAlbumIsCD Then
                frmPopupInputbox.strReturnItemType = "DISC"
                frmPopupInputbox.intReturnMaxDiscsOrSides = blSelectedDiscogsAlbumQuantity
            Else
                frmPopupInputbox.strReturnItemType = "SIDE"
                frmPopupInputbox.intReturnMaxDiscsOrSides = blSelectedDiscogsAlbumQuantity * 2
            End If
        ElseIf strExternalDataMethod = "BNI" Or strExternalDataMethod = "FreeDB" Then
            frmPopupInputbox.strReturnItemType = "DISC"
        End If
        frmPopupInputbox.strReturnItem = lstvTracks.SelectedItems(0).Text
        DoCenterPopupForm(frmPopupInputbox, Me)
        frmPopupInputbox.ShowDialog()

        If frmPopupInputbox.DialogResult = Windows.Forms.DialogResult.OK Then
            For Each lviTrackData As ListViewItem In lstvTracks.SelectedItems
                ' Side letters are shown in upper case so that the letter-to-number step below
                ' gives the same result for "a" and "A".
                lviTrackData.Text = frmPopupInputbox.strReturnItem.ToUpper

                Dim classTemp As ClassFileNameImport
                ' The row's Tag is the index of its entry in lstOfTracks.
                Dim oldclassTemp As ClassFileNameImport = lstOfTracks(lviTrackData.Tag)
                classTemp = oldclassTemp
                ' Numeric input is used as the disc number. Otherwise the first character's code
                ' minus 64 is used, so "A" gives 1 and "C" gives 3.
                If CheckOpNumeriekeInput(frmPopupInputbox.strReturnItem, False) = True Then
                    classTemp.intDiscNumber = CInt(frmPopupInputbox.strReturnItem)
                Else
                    classTemp.intDiscNumber = Asc(frmPopupInputbox.strReturnItem.ToUpper) - 64
                End If

                ' The sort key is disc times 100 plus track number: disc 2, track 5 gives 205.
                If CheckOpNumeriekeInput(frmPopupInputbox.strReturnItem, False) = True Then
                    classTemp.intSortDiscAndTrackNumber = CInt(frmPopupInputbox.strReturnItem) * 100 + classTemp.intTrackNumber
                Else
                    ' Example: side "C" with track 4 gives (67 - 64) * 100 + 4 = 304.
                    classTemp.intSortDiscAndTrackNumber = (Asc(frmPopupInputbox.strReturnItem.ToUpper) - 64) * 100 + classTemp.intTrackNumber
                End If
                ' The edited entry is written back at the position where IndexOf finds the
                ' original, so the list order and every row's Tag stay valid.
                Dim intClassIndex As Integer = lstOfTracks.IndexOf(oldclassTemp)
                lstOfTracks.RemoveAt(intClassIndex)
                lstOfTracks.Insert(intClassIndex, classTemp)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Gives every selected track the same track number, taken from the first selected row's
    ''' current value.
    ''' </summary>
    Private Sub tsmiExternalDataEditTrackTracknummer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExternalDataEditTrackTracknummer.Click
        Dim frmPopupInputbox As New Frm_601
        frmPopupInputbox.strReturnItemType = "TRACKNUMMER"
        frmPopupInputbox.strReturnItem = lstvTracks.SelectedItems(0).SubItems(1).Text
        DoCenterPopupForm(frmPopupInputbox, Me)
        frmPopupInputbox.ShowDialog()

        If frmPopupInputbox.DialogResult = Windows.Forms.DialogResult.OK Then
            For Each lviTrackData As ListViewItem In lstvTracks.SelectedItems
                lviTrackData.SubItems(1).Text = frmPopupInputbox.strReturnItem

                Dim classTemp As ClassFileNameImport
                Dim oldclassTemp As ClassFileNameImport = lstOfTracks(lviTrackData.Tag)
                classTemp = oldclassTemp
                ' The input string is converted implicitly to the integer field. The sort key uses
                ' the existing disc number: disc 1 with track 7 gives 107.
                classTemp.intTrackNumber = frmPopupInputbox.strReturnItem
                classTemp.intSortDiscAndTrackNumber = classTemp.intDiscNumber * 100 + classTemp.intTrackNumber
                ' Same write-back as the other editors: the entry is replaced at the position
                ' where the original is found.
                Dim intClassIndex As Integer = lstOfTracks.IndexOf(oldclassTemp)
                lstOfTracks.RemoveAt(intClassIndex)
                lstOfTracks.Insert(intClassIndex, classTemp)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets the artist of all selected tracks to one value, in subitem 2 and in strArtiest.
    ''' </summary>
    Private Sub tsmiExternalDataEditTrackArtiest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExternalDataEditTrackArtiest.Click
        Dim frmPopupInputbox As New Frm_601
        frmPopupInputbox.strReturnItemType = "ARTIEST"
        frmPopupInputbox.strReturnItem = lstvTracks.SelectedItems(0).SubItems(2).Text
        DoCenterPopupForm(frmPopupInputbox, Me)
        frmPopupInputbox.ShowDialog()

        If frmPopupInputbox.DialogResult = Windows.Forms.DialogResult.OK Then
            For Each lviTrackData As ListViewItem In lstvTracks.SelectedItems
                lviTrackData.SubItems(2).Text = frmPopupInputbox.strReturnItem

                Dim classTemp As ClassFileNameImport
                Dim oldclassTemp As ClassFileNameImport = lstOfTracks(lviTrackData.Tag)
                classTemp = oldclassTemp
                classTemp.strArtiest = frmPopupInputbox.strReturnItem
                Dim intClassIndex As Integer = lstOfTracks.IndexOf(oldclassTemp)
                lstOfTracks.RemoveAt(intClassIndex)
                lstOfTracks.Insert(intClassIndex, classTemp)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets the title of all selected tracks to one value, in subitem 3 and in strTitel.
    ''' </summary>
    Private Sub tsmiExternaldataEditTrackTitel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExternaldataEditTrackTitel.Click
        Dim frmPopupInputbox As New Frm_601
        frmPopupInputbox.strReturnItemType = "TITEL"
        frmPopupInputbox.strReturnItem = lstvTracks.SelectedItems(0).SubItems(3).Text
        DoCenterPopupForm(frmPopupInputbox, Me)
        frmPopupInputbox.ShowDialog()

        If frmPopupInputbox.DialogResult = Windows.Forms.DialogResult.OK Then
            For Each lviTrackData As ListViewItem In lstvTracks.SelectedItems
                lviTrackData.SubItems(3).Text = frmPopupInputbox.strReturnItem

                Dim classTemp As ClassFileNameImport
                Dim oldclassTemp As ClassFileNameImport = lstOfTracks(lviTrackData.Tag)
                classTemp = oldclassTemp
                classTemp.strTitel = frmPopupInputbox.strReturnItem
                Dim intClassIndex As Integer = lstOfTracks.IndexOf(oldclassTemp)
                lstOfTracks.RemoveAt(intClassIndex)
                lstOfTracks.Insert(intClassIndex, classTemp)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works only when every selected row shares the disc or side in column 0. Otherwise it reports
    ''' an error and changes nothing.
    ''' </summary>
    Private Sub tsmiExternalDataEditTrackCombineTracks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExternalDataEditTrackCombineTracks.Click
        'Combine multiple tracks into one when only one track is found in the tag information
        Dim i As Integer
        Dim shtDeletedLines As Short = 0

        If lstvTracks.SelectedItems.Count > 1 Then
            Dim blEditVarietyOrCompilation As Boolean = True
            Dim strTrackArtiest As String = ""
            Dim strTrackTitel As String = ""
            Dim strTrackSpecial As String = ""
            Dim strTrackTijd As String = ""

            ' Position in lstOfTracks of the first selected row. That entry is kept and receives
            ' the merged data.
            Dim intFirstIndex As Integer = CInt(lstvTracks.SelectedItems(0).Tag)
            Dim shtFirstSelectedTrack As Short
            ' A first-column header of "Kant" means sides are shown as letters, which become
            ' numbers through their code minus 64. Otherwise the column holds a disc number that
            ' is converted implicitly.
            If lstvTracks.Columns(0).Text = "Kant" Then
                shtFirstSelectedTrack = Asc(lstvTracks.SelectedItems(0).SubItems(0).Text) - 64
            Else
                shtFirstSelectedTrack = lstvTracks.SelectedItems(0).SubItems(0).Text
            End If

            ' Delete SubItems except first and add them to the most significant data. Check first if all selected items has the same discnumber/side letter, if not, throw error
            For Each lviSelectedTrackItem As ListViewItem In lstvTracks.SelectedItems
                ' Despite its name, this holds the row's disc or side number, which is compared
                ' with the first selected row.
                Dim shtTracknr As Short
                If lstvTracks.Columns(0).Text = "Kant" Then
                    shtTracknr = Asc(lviSelectedTrackItem.SubItems(0).Text) - 64
                Else
                    shtTracknr = lviSelectedTrackItem.SubItems(0).Text
                End If
                If Not (shtTracknr = shtFirstSelectedTrack) Then
                    blEditVarietyOrCompilation = False
                End If

                ' Values are joined with a trailing "/" each time. For example, artists "X" and
                ' "Y" build "X/Y/", and the last slash is trimmed after the loop.
                strTrackArtiest = strTrackArtiest & lviSelectedTrackItem.SubItems(2).Text & "/"
                strTrackTitel = strTrackTitel & lviSelectedTrackItem.SubItems(3).Text & "/"
                strTrackSpecial = strTrackSpecial & lstOfTracks(lviSelectedTrackItem.Tag).strTrackInfo & "/"
                ' Keeps a running total. The first call gets an empty string, which the summing
                ' function treats as "0:00".
                strTrackTijd = funcLocalSumTrackDuration(strTrackTijd, lviSelectedTrackItem.SubItems(4).Text)

                ' HACK! If strTrackTijd is larger then 59:59 (8 digits) we have to adjust the mm:ss:mm to mm:ss. This can be done by dropping the hour portion!
                If Len(strTrackTijd) = 8 And Mid(strTrackTijd, 1, 2) = "00" Then
                    strTrackTijd = Mid(strTrackTijd, 4)
                End If
            Next

            If blEditVarietyOrCompilation = True Then
                ' Add variety or compilation data to the most significant data
                Dim oldclassTemp As ClassFileNameImport = lstOfTracks(intFirstIndex)
                Dim classTemp As ClassFileNameImport
                classTemp = oldclassTemp

                ' Each string has at least one "/" here, because the loop ran for two or more
                ' rows, so removing the last character cannot fail.
                strTrackArtiest = Mid(strTrackArtiest, 1, Len(strTrackArtiest) - 1)
                strTrackTitel = Mid(strTrackTitel, 1, Len(strTrackTitel) - 1)
                strTrackSpecial = Mid(strTrackSpecial, 1, Len(strTrackSpecial) - 1)

                ' Enter header with selected item artiest, titel and trackinfo and update arraylist lstOfTracks
                lstvTracks.SelectedItems(0).SubItems(2).Text = strTrackArtiest
                classTemp.strArtiest = strTrackArtiest
                lstvTracks.SelectedItems(0).SubItems(3).Text = strTrackTitel
                classTemp.strTitel = strTrackTitel
                lstvTracks.SelectedItems(0).SubItems(4).Text = strTrackTijd
                classTemp.strTrackTijd = strTrackTijd
                classTemp.strTrackInfo = strTrackSpecial

                ' The merged entry replaces the original at the same position, so the Tag of the
                ' first selected row stays correct.
                Dim intClassIndex As Integer = lstOfTracks.IndexOf(oldclassTemp)
                lstOfTracks.RemoveAt(intClassIndex)
                lstOfTracks.Insert(intClassIndex, classTemp)

                ' Each removal uses the Tag of the row being removed, so the entry behind that
                ' row is taken out of lstOfTracks.
                Dim intSecondIndex As Integer = CInt(lstvTracks.SelectedItems(1).Tag)
                'Delete Listviewitem
                For Each lviSelectedTrack As ListViewItem In lstvTracks.SelectedItems
                    ' The first selected row is recognised by its Tag and kept, while every other
                    ' selected row is removed.
                    If lviSelectedTrack.Tag <> lstvTracks.SelectedItems(0).Tag Then
                        intSecondIndex = CInt(lviSelectedTrack.Tag)
                        ' Example: rows tagged 3, 4 and 5 are selected. Removing entry 4 turns the
                        ' Tag of the former 5 into 4, so the next removal uses index 4 and finds
                        ' the right entry.
                        lstOfTracks.RemoveAt(intSecondIndex)
                        ' Every row whose Tag lies past the removed entry moves down one place,
                        ' matching the one-place shift in lstOfTracks.
                        For Each lviOtherItem As ListViewItem In lstvTracks.Items
                            If CInt(lviOtherItem.Tag) > intSecondIndex Then
                                lviOtherItem.Tag = CInt(lviOtherItem.Tag) - 1
                            End If
                        Next
                        lviSelectedTrack.Remove()
                        shtDeletedLines = shtDeletedLines + 1
                    End If
                Next

                'Adjust the tracknumbers in the listview per disc or side
                Dim shtTracknummer As Short = 1
                ' The loop starts at the second row, so the first row keeps its number. The
                ' counter restarts at 1 whenever column 0 differs from the row above: discs 1, 1,
                ' 2 give the second and third rows numbers 2 and 1.
                For i = 1 To lstvTracks.Items.Count - 1
                    If Not (lstvTracks.Items(i).SubItems(0).Text = lstvTracks.Items(i - 1).SubItems(0).Text) Then
                        shtTracknummer = 1
                    Else
                        shtTracknummer = shtTracknummer + 1
                    End If
                    lstvTracks.Items(i).SubItems(1).Text = shtTracknummer
                Next

                'Adjust lstOfTracks. Find the array index and change the tracknumber accordingly
                shtTracknummer = 1
                ' Renumbers lstOfTracks by the same rule, comparing each entry's intDiscNumber
                ' with the entry before it. The sort key is rebuilt as disc * 100 + new number,
                ' and each entry is replaced at its own position.
                For i = 1 To lstOfTracks.Count - 1
                    Dim classTemp2 As New ClassFileNameImport
                    Dim oldclassTemp2 As New ClassFileNameImport
                    oldclassTemp2 = lstOfTracks(i)
                    classTemp2 = oldclassTemp2

                    Dim classVorige As ClassFileNameImport = lstOfTracks(lstOfTracks.IndexOf(oldclassTemp2) - 1)
                    If Not (oldclassTemp2.intDiscNumber = classVorige.intDiscNumber) Then
                        shtTracknummer = 1
                    Else
                        shtTracknummer = shtTracknummer + 1
                    End If

                    classTemp2.intTrackNumber = shtTracknummer
                    classTemp2.intSortDiscAndTrackNumber = oldclassTemp2.intDiscNumber * 100 + shtTracknummer

                    Dim intClassIndex2 As Integer = lstOfTracks.IndexOf(oldclassTemp2)
                    lstOfTracks.RemoveAt(intClassIndex2)
                    lstOfTracks.Insert(intClassIndex2, classTemp2)
                Next
                ' Runs after rows have been removed and renumbered, so it sees the final list.
                InitializeBackGroundColorForListview(lstvTracks)
            Else
                ' Error 30048 is raised when sides are shown and 30047 when discs are shown; both
                ' are passed to ErrorHandling.
                If lstvTracks.Columns(0).Text = "Kant" Then
                    ErrorHandling(30048, Text, Me, "")
                Else
                    ErrorHandling(30047, Text, Me, "")
                End If
            End If
        Else
            ' The context menu enables combining only for two or more rows, so this branch is
            ' reached only if the handler is called another way.
            MsgBox("Onverwachte fout!")
        End If
    End Sub

    ''' <summary>
    ''' Adds two times written as "a:b" or "a:b:c" and returns three colon-separated fields, each
    ''' padded to at least two digits. A two-part input is read as 0:a:b, so "3:45" counts as 0, 3,
    ''' 45.
    ''' </summary>
    Public Function funcLocalSumTrackDuration(ByVal strTijd As String, ByVal strTrackTijd As String) As String
        'now adjust Total time
        Dim intTempMinuten As Integer
        Dim intTempSeconden As Integer
        Dim intTempMiliseconden As Integer

        Dim intTrackTempMinuten As Integer
        Dim intTrackTempSeconden As Integer
        Dim intTrackTempMiliseconden As Integer

        Dim i As Integer
        Dim d1 As Integer
        Dim d2 As Integer
        Dim blFoutAanwezig As Boolean = False
        Dim strTotalDuration As String = "00"
        Dim strMinutesDuration As String = "00"
        Dim strSecondsDuration As String = "00"

        ' An empty value on either side counts as zero time.
        If Len(NZ_str(strTrackTijd, "")) = 0 Then strTrackTijd = "0:00"
        If Len(NZ_str(strTijd, "")) = 0 Then strTijd = "0:00"

        Dim blFirstFound As Boolean = False
        Dim blSecondFound As Boolean = False

        ' d1 records the first colon. Each later colon overwrites d2, so with more than two colons
        ' d2 is the last one.
        For i = 1 To Len(strTijd)
            If Mid(strTijd, i, 1) = ":" And blFirstFound = False Then
                d1 = i
                blFirstFound = True
            ElseIf Mid(strTijd, i, 1) = ":" And blFirstFound = True Then
                d2 = i
                blSecondFound = True
            End If
        Next i

        ' With two colons, the first field is everything before the first colon, and the next two
        ' fields are two characters each after each colon.
        If blSecondFound = True Then
            intTempMinuten = Mid(strTijd, 1, d1 - 1)
            intTempSeconden = Mid(strTijd, d1 + 1, 2)
            intTempMiliseconden = Mid(strTijd, d2 + 1, 2)
        Else
            intTempMinuten = 0
            intTempSeconden = Mid(strTijd, 1, d1 - 1)
            intTempMiliseconden = Mid(strTijd, d1 + 1)
        End If

        ' Only the flags are reset; d1 and d2 keep their values until the second scan finds
        ' colons.
        blFirstFound = False
        blSecondFound = False

        For i = 1 To Len(strTrackTijd)
            If Mid(strTrackTijd, i, 1) = ":" And blFirstFound = False Then
                d1 = i
                blFirstFound = True
            ElseIf Mid(strTrackTijd, i, 1) = ":" And blFirstFound = True Then
                d2 = i
                blSecondFound = True
            End If
        Next i

        ' Every part of the track time must pass CheckOpNumeriekeInput. If any part fails, the sum
        ' is skipped and the function returns "00:00:00", which the caller trims to "00:00".
        If blSecondFound = True Then
            If CheckOpNumeriekeInput(Mid(strTrackTijd, 1, d1 - 1), False) = True And CheckOpNumeriekeInput(Mid(strTrackTijd, d1 + 1, 2), False) = True And CheckOpNumeriekeInput(Mid(strTrackTijd, d2 + 1, 2), False) = True Then
                intTrackTempMinuten = Mid(strTrackTijd, 1, d1 - 1)
                intTrackTempSeconden = Mid(strTrackTijd, d1 + 1, 2)
                intTrackTempMiliseconden = Mid(strTrackTijd, d2 + 1, 2)
            Else
                blFoutAanwezig = True
            End If
        Else
            If CheckOpNumeriekeInput(Mid(strTrackTijd, 1, d1 - 1), False) = True And CheckOpNumeriekeInput(Mid(strTrackTijd, d1 + 1), False) = True Then
                intTrackTempMinuten = 0
                intTrackTempSeconden = Mid(strTrackTijd, 1, d1 - 1)
                intTrackTempMiliseconden = Mid(strTrackTijd, d1 + 1)
            Else
                blFoutAanwezig = True
            End If
        End If

        ' Both inputs are added field by field in base 60. The last field carries into the middle
        ' one, which may then carry into the first. For fields below 60, one subtraction is
        ' enough: 45 + 30 = 75 leaves 15 and carries 1.
        If blFoutAanwezig = False Then
            intTempMinuten = intTempMinuten + intTrackTempMinuten
            intTempSeconden = intTempSeconden + intTrackTempSeconden
            If intTempSeconden >= 60 Then
                intTempMinuten = intTempMinuten + 1
                intTempSeconden = intTempSeconden - 60
            End If

            intTempMiliseconden = intTempMiliseconden + intTrackTempMiliseconden
            If intTempMiliseconden >= 60 Then
                intTempSeconden = intTempSeconden + 1
                intTempMiliseconden = intTempMiliseconden - 60
                If intTempSeconden >= 60 Then
                    intTempMinuten = intTempMinuten + 1
                    intTempSeconden = intTempSeconden - 60
                End If
            End If

            ' Each number is padded to two digits, but the first field is not capped and can grow
            ' past two digits.
            strTotalDuration = intTempMinuten
            If Len(strTotalDuration) = 1 Then
                strTotalDuration = "0" & strTotalDuration
            End If

            strMinutesDuration = intTempSeconden
            If Len(strMinutesDuration) = 1 Then
                strMinutesDuration = "0" & strMinutesDuration
            End If

            strSecondsDuration = intTempMiliseconden
            If Len(strSecondsDuration) = 1 Then
                strSecondsDuration = "0" & strSecondsDuration
            End If

        End If
        Return strTotalDuration & ":" & strMinutesDuration & ":" & strSecondsDuration
    End Function

    ''' <summary>
    ''' Columns 0 and 1 are sized to their headers and column 4 to its content. Columns 2 and 3
    ''' share whatever client width is left.
    ''' </summary>
    Public Sub subLocalAdjustColumnWidths()
        If lstvTracks.Items.Count > 0 Then
            lstvTracks.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
            lstvTracks.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.HeaderSize)
            lstvTracks.AutoResizeColumn(4, ColumnHeaderAutoResizeStyle.ColumnContent)

            ' If no time was present the duration column will be set really narrow.
            If lstvTracks.Columns(4).Width <= 25 Then
                lstvTracks.Items(0).SubItems(4).Text = "0:00"
                lstvTracks.AutoResizeColumn(4, ColumnHeaderAutoResizeStyle.ColumnContent)
                lstvTracks.Items(0).SubItems(4).Text = ""
            End If

            ' Adjust column width of artiest and title columns
            lstvTracks.Columns(2).Width = (lstvTracks.ClientSize.Width - lstvTracks.Columns(0).Width - lstvTracks.Columns(1).Width - lstvTracks.Columns(4).Width) / 2
            lstvTracks.Columns(3).Width = lstvTracks.ClientSize.Width - lstvTracks.Columns(0).Width - lstvTracks.Columns(1).Width - lstvTracks.Columns(4).Width - lstvTracks.Columns(2).Width
            lstvTracks.Sort()
        Else
            ' If listview is empty, Default column widths of internet search but with hidden data
            Dim lviTempItem As New ListViewItem
            ' The placeholder row uses the window colour for text and background, so it stays
            ' invisible while it gives the auto-size calls content to measure.
            lviTempItem.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
            lviTempItem.ForeColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
            lviTempItem.Text = "1"
            lviTempItem.SubItems.Add("10")
            lviTempItem.SubItems.Add("")
            lviTempItem.SubItems.Add("")
            lviTempItem.SubItems.Add("10:10")
            lstvTracks.Items.AddRange(New System.Windows.Forms.ListViewItem() {lviTempItem})
            lviTempItem = Nothing

            lstvTracks.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
            lstvTracks.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.HeaderSize)
            lstvTracks.AutoResizeColumn(4, ColumnHeaderAutoResizeStyle.ColumnContent)

            ' Adjust column width of artiest and title columns
            lstvTracks.Columns(2).Width = (lstvTracks.ClientSize.Width - lstvTracks.Columns(0).Width - lstvTracks.Columns(1).Width - lstvTracks.Columns(4).Width) / 2
            lstvTracks.Columns(3).Width = lstvTracks.ClientSize.Width - lstvTracks.Columns(0).Width - lstvTracks.Columns(1).Width - lstvTracks.Columns(4).Width - lstvTracks.Columns(2).Width

            ' The placeholder is removed once the widths are set, so the list is empty again.
            lstvTracks.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The button and Enter in either search box all pass both box texts to
    ''' subLocalGetAlbumDetails_3.
    ''' </summary>
    Private Sub btnSearchForAlbumToBeCompleted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchForAlbumToBeCompleted.Click
        subLocalGetAlbumDetails_3(txtSearchForAlbumToBeCompletedArtist.Text, txtSearchForAlbumToBeCompletedTitle.Text)
    End Sub

    Private Sub txtSearchForAlbumToBeCompletedArtist_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchForAlbumToBeCompletedArtist.KeyUp
        If e.KeyCode = Keys.Enter Then
            subLocalGetAlbumDetails_3(txtSearchForAlbumToBeCompletedArtist.Text, txtSearchForAlbumToBeCompletedTitle.Text)
        End If
    End Sub

    Private Sub txtSearchForAlbumToBeCompletedTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchForAlbumToBeCompletedTitle.KeyUp
        If e.KeyCode = Keys.Enter Then
            subLocalGetAlbumDetails_3(txtSearchForAlbumToBeCompletedArtist.Text, txtSearchForAlbumToBeCompletedTitle.Text)
        End If
    End Sub

    ''' <summary>
    ''' Next is enabled only while exactly one album to be completed is selected. The Click handler
    ''' below repeats the same check.
    ''' </summary>
    Private Sub lstvAlbumsToBeCompleted_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvAlbumsToBeCompleted.SelectedIndexChanged
        If lstvAlbumsToBeCompleted.SelectedItems.Count = 1 Then
            btnNext.Enabled = True
        Else
            btnNext.Enabled = False
        End If
    End Sub

    Private Sub lstvAlbumsToBeCompleted_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvAlbumsToBeCompleted.Click
        If lstvAlbumsToBeCompleted.SelectedItems.Count = 1 Then
            btnNext.Enabled = True
        Else
            btnNext.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Handles both boxes; Next is enabled only when both the artist and the title are non-empty.
    ''' </summary>
    Private Sub txtSelectAudioFilesAlbumArtist_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelectAudioFilesAlbumArtist.TextChanged, txtSelectAudioFilesAlbumTitle.TextChanged
        If txtSelectAudioFilesAlbumArtist.Text.Length > 0 And txtSelectAudioFilesAlbumTitle.Text.Length > 0 Then
            btnNext.Enabled = True
        Else
            btnNext.Enabled = False
        End If
    End Sub
End Class
