' Runs several steps of a form that adds an album from audio files: selecting files, choosing how
' tracks are added, splitting a folder name into album artist and title, filling the mood list,
' reading the first source folder, keeping the album in step with Discogs, and checking the album
' artist. The handlers share state held in fields of the partial class, such as lstOfTracks,
' strAlbumTitel, MyAlbumArtistData and the intDiscogs fields. Each Discogs action first updates
' dsCurrentDiscogsState and the intDiscogs fields, then calls subLocalProcesTabpageDiscogs to show
' the matching panel. Each panel's VisibleChanged handler resets its own controls. The Unknown
' panel sets strOldDiscogsFolderName to Nothing and the InCollection panel sets it to a folder
' name, and that value decides whether cbDiscogsFolder_SelectedIndexChanged moves the release.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.ComponentModel

Imports MySql.Data.MySqlClient

Imports Bass.Net                                                                                        'Needed by the Bass.Net.Dll to handle audio data

Imports TagLib
Imports System.Security.Permissions

Imports System.Text
Imports System.Web                                                                                      'Needed to encode/decode to HTML
Imports System.Text.RegularExpressions                                                                  'Needed to replace strings
Imports System.Text.Encoding                                                                            'Needed to use the Encoding.Default.GetString
Imports System.Runtime.InteropServices

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Imports System.Net.Http
Imports System.Net.Http.Headers

Imports System.Threading.Thread

Imports CSAudioCDLibrary

Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form


#Region "Variables"

#End Region

#Region "Form Load"


#End Region 'Form Load

#Region "User clicks something"

#Region "tabPageAudioFiles"
    ''' <summary>
    ''' VisibleChanged fires both when the group box is shown and when it is hidden, and only
    ''' showing it does anything. Each time it is shown, the controls are laid out again and every
    ''' earlier selection is cleared, so the step always starts empty.
    ''' </summary>
    Private Sub gbSelectAudioFiles_VisibleChanged(sender As Object, e As System.EventArgs) Handles gbSelectAudioFiles.VisibleChanged
        If gbSelectAudioFiles.Visible = True Then

            'The groupbox does not respond on the general form.resize method
            'so to keep the controls inside the groupbox in the right place
            'the method below is applied from code.
            'The interval 5 is also set in code and should match the
            'value used in the .resize method of this form.
            Dim intMargin As Int16 = 5
            gbSelectAudioFiles.Left = 0
            ' The reset button is anchored to the bottom-right corner first, because the heights
            ' of the list view, grid and hint label are all measured from its Top. For example,
            ' with a client height of 300 and a button height of 25, Top becomes 300-25-5=270, and
            ' a list view with Top 40 gets a height of 270-40-5=225.
            btnSelectAudioFilesReset.Top = gbSelectAudioFiles.ClientRectangle.Height - btnSelectAudioFilesReset.Height - intMargin
            btnSelectAudioFilesReset.Left = gbSelectAudioFiles.ClientRectangle.Width - btnSelectAudioFilesReset.Width - intMargin

            lstvSelectedAudioFiles.Left = intMargin

            lstvSelectedAudioFiles.Height = btnSelectAudioFilesReset.Top - lstvSelectedAudioFiles.Top - intMargin
            lstvSelectedAudioFiles.Width = gbSelectAudioFiles.ClientRectangle.Width - lstvSelectedAudioFiles.Left - intMargin

            dgvFNI_HarddiskAudio.Left = intMargin
            dgvFNI_HarddiskAudio.Height = btnSelectAudioFilesReset.Top - dgvFNI_HarddiskAudio.Top - intMargin
            dgvFNI_HarddiskAudio.Width = gbSelectAudioFiles.ClientRectangle.Width - dgvFNI_HarddiskAudio.Left - intMargin

            lblHint.Left = intMargin
            lblHint.Height = btnSelectAudioFilesReset.Top - lblHint.Top - intMargin
            lblHint.Width = gbSelectAudioFiles.ClientRectangle.Width - lblHint.Left - intMargin

            lblWarning.Width = gbSelectAudioFiles.ClientRectangle.Width - lblWarning.Left - intMargin

            ' Clearing the text boxes and the three lists here means
            ' subLocalGetAlbumArtistAndTitleFromFolderName cannot pick up a folder from an earlier
            ' selection.
            txtSelectAudioFilesAlbumArtist.Text = ""
            txtSelectAudioFilesAlbumTitle.Text = ""

            lblHint.Visible = True
            pbWarning.Visible = False
            lblWarning.Visible = False
            ' Next stays disabled when the step opens, and nothing in this handler enables it
            ' again.
            btnNext.Enabled = False
            lstvSelectedAudioFiles.Items.Clear()
            dgvFNI_HarddiskAudio.Rows.Clear()
            dgvFNI_HarddiskAudio.Columns.Clear()
            lstFNIAllSections.Clear()
            lstOfTracks.Clear()
            lstHDAFilesSelectedByUser.Clear()

            ' Both branches set the same Next text and Cancel state. Only Back differs, and it is
            ' enabled only when strScenario holds more than one element.
            If strScenario.Count() > 1 Then
                btnBack.Enabled = True
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            Else
                btnBack.Enabled = False
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            End If

            prgbProgress.Visible = False
            ' The progress value is set even though the bar is hidden. This step uses 4 and the
            ' express-mode step uses 5.
            prgbProgress.Value = 4
        End If
    End Sub
#End Region
#Region "tabPageSelectExpressMode"
    ''' <summary>
    ''' Centres the group box vertically in the space above btnNext and horizontally in the client
    ''' area. The first assignment to Left is replaced two lines later. The "/" operator gives a
    ''' Double, which is rounded when it is assigned, so for example btnNext.Top 400 and a height of
    ''' 150 give a Top of 125.
    ''' </summary>
    Private Sub gbSelectExpressMode_VisibleChanged(sender As Object, e As EventArgs) Handles gbSelectExpressMode.VisibleChanged
        If gbSelectExpressMode.Visible = True Then
            gbSelectExpressMode.Left = 0
            gbSelectExpressMode.Top = (btnNext.Top - gbSelectExpressMode.Height) / 2
            gbSelectExpressMode.Left = (Me.ClientSize.Width - gbSelectExpressMode.Width) / 2
            btnNext.Enabled = False
            ' Clearing both radio buttons, together with disabling Next, forces the user to choose
            ' a mode again each time this step is shown.
            rbAddAllTracksAtOnce.Checked = False
            rbAddTrackByTrack.Checked = False
            btnBack.Enabled = True
            prgbProgress.Visible = False
            prgbProgress.Value = 5
        End If
    End Sub
#End Region

#Region "tabPageAddAlbumTracks"
    ''' <summary>
    ''' Both radio handlers use the same test, so whichever event fires last, Next is enabled
    ''' exactly when either option is checked.
    ''' </summary>
    Private Sub rbAddAllTracksAtOnce_CheckedChanged(sender As Object, e As EventArgs) Handles rbAddAllTracksAtOnce.CheckedChanged
        If rbAddTrackByTrack.Checked = True Then
            btnNext.Enabled = True
        ElseIf rbAddAllTracksAtOnce.Checked = True Then
            btnNext.Enabled = True
        Else
            btnNext.Enabled = False
        End If
    End Sub
    Private Sub rbAddTrackByTrack_CheckedChanged(sender As Object, e As EventArgs) Handles rbAddTrackByTrack.CheckedChanged
        If rbAddTrackByTrack.Checked = True Then
            btnNext.Enabled = True
        ElseIf rbAddAllTracksAtOnce.Checked = True Then
            btnNext.Enabled = True
        Else
            btnNext.Enabled = False
        End If
    End Sub

#End Region
#End Region 'User clicks something

#Region "Procedures"
    ''' <summary>
    ''' Fills the album artist and title boxes from the name of the folder that holds the selected
    ''' audio. With rbHDAAlbumTags the folder is the parent of the path stored in the first list
    ''' item's Tag. With rbHDAAlbumBNI the first track's strAudioFilePath is used as the folder
    ''' itself. When neither applies, the C:\ root set below is used.
    ''' </summary>
    Public Sub subLocalGetAlbumArtistAndTitleFromFolderName()

        Dim strLocalAlbumArtiest As String = ""
        Dim dirLocalDirectoryInfo As New DirectoryInfo("C:\")
        Dim intLocalDiscriminatorPosition As Int16

        If rbHDAAlbumTags.Checked = True And lstvSelectedAudioFiles.Items.Count > 0 Then
            dirLocalDirectoryInfo = New DirectoryInfo(IO.Path.GetDirectoryName(lstvSelectedAudioFiles.Items.Item(0).Tag))
        ElseIf rbHDAAlbumBNI.Checked = True And lstOfTracks.Count > 0 Then
            dirLocalDirectoryInfo = New DirectoryInfo(lstOfTracks.Item(0).strAudioFilePath)
        End If

        ' strHDAPath is always set from the full folder path, whichever source was used, including
        ' the C:\ fallback.
        strHDAPath = ReturnUniformPad(dirLocalDirectoryInfo.FullName)

        ' The number of discriminator occurrences decides how the name is split. With zero, artist
        ' and title are empty. With one or more, the name is split at the first occurrence only.
        ' For example, with " - " as the discriminator, "Artist - Title - Live" gives a position
        ' of 7, so the artist is Mid(name,1,6)="Artist" and the title is Mid(name,10)="Title -
        ' Live".
        Dim iSectionCount As Int16 = DoCountCharOccurences(dirLocalDirectoryInfo.Name, strGlobalBNI_SectionDiscriminator)

        Select Case iSectionCount
            Case Is = 0
                strLocalAlbumArtiest = ""
                strAlbumTitel = ""
            Case Is = 1
                intLocalDiscriminatorPosition = InStr(1, dirLocalDirectoryInfo.Name, strGlobalBNI_SectionDiscriminator)
                strLocalAlbumArtiest = Trim(Mid(dirLocalDirectoryInfo.Name, 1, intLocalDiscriminatorPosition - 1))
                strAlbumTitel = Trim(Mid(dirLocalDirectoryInfo.Name, intLocalDiscriminatorPosition + strGlobalBNI_SectionDiscriminator.Length))
            Case Is > 1
                intLocalDiscriminatorPosition = InStr(1, dirLocalDirectoryInfo.Name, strGlobalBNI_SectionDiscriminator)
                strLocalAlbumArtiest = Trim(Mid(dirLocalDirectoryInfo.Name, 1, intLocalDiscriminatorPosition - 1))
                strAlbumTitel = Trim(Mid(dirLocalDirectoryInfo.Name, intLocalDiscriminatorPosition + strGlobalBNI_SectionDiscriminator.Length))
        End Select

        ' The conversion runs on both values even when they are empty. The artist goes into
        ' MyAlbumArtistData and the text box, and the title into the field strAlbumTitel and its
        ' text box.
        strLocalAlbumArtiest = DoTekstConversie(strLocalAlbumArtiest, intGlobalTxtConvert_Album_Artist)
        strAlbumTitel = DoTekstConversie(strAlbumTitel, intGlobalTxtConvert_Album_Title)

        MyAlbumArtistData.strArtist = strLocalAlbumArtiest
        txtSelectAudioFilesAlbumArtist.Text = strLocalAlbumArtiest
        txtSelectAudioFilesAlbumTitle.Text = strAlbumTitel

    End Sub
    Private Sub txtSelectAudioFilesAlbumArtist_Leave(sender As Object, e As EventArgs) Handles txtSelectAudioFilesAlbumArtist.Leave

        If txtSelectAudioFilesAlbumArtist.Text.Length > 0 And txtSelectAudioFilesAlbumTitle.Text.Length > 0 And (lstvSelectedAudioFiles.Items.Count > 0 Or dgvFNI_HarddiskAudio.Rows.Count > 0) Then
        End If

    End Sub
    Private Sub txtSelectAudioFilesAlbumTitle_Leave(sender As Object, e As EventArgs) Handles txtSelectAudioFilesAlbumTitle.Leave

        If txtSelectAudioFilesAlbumArtist.Text.Length > 0 And txtSelectAudioFilesAlbumTitle.Text.Length > 0 And (lstvSelectedAudioFiles.Items.Count > 0 Or dgvFNI_HarddiskAudio.Rows.Count > 0) Then
        End If

    End Sub

    ''' <summary>
    ''' Gives the same clearing as when the step is shown, but leaves the layout, Back, Cancel, the
    ''' Next caption and the progress bar as they are.
    ''' </summary>
    Private Sub btnSelectAudioFilesReset_Click(sender As Object, e As EventArgs) Handles btnSelectAudioFilesReset.Click

        txtSelectAudioFilesAlbumArtist.Text = ""
        txtSelectAudioFilesAlbumTitle.Text = ""

        lblHint.Visible = True
        pbWarning.Visible = False
        lblWarning.Visible = False
        btnNext.Enabled = False
        lstvSelectedAudioFiles.Items.Clear()
        dgvFNI_HarddiskAudio.Rows.Clear()
        dgvFNI_HarddiskAudio.Columns.Clear()

        lstFNIAllSections.Clear()
        lstOfTracks.Clear()

        lstHDAFilesSelectedByUser.Clear()

    End Sub

    ''' <summary>
    ''' The mood list is reloaded only when the combo box holds fewer items than DoCountMood
    ''' returns, so opening it again without new moods avoids a query. The drop-down width is still
    ''' adjusted every time.
    ''' </summary>
    Private Sub cbTrackMood_DropDown(sender As Object, e As EventArgs) Handles cbTrackMood.DropDown

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        Dim sSQL As String

        If cbTrackMood.Items.Count < DoCountMood() Then

            cbTrackMood.Items.Clear()

            ' GROUP BY on MOOD gives each mood value once. The doubled quotes inside the VB
            ' literal put a pair of double quotes into the SQL text.
            sSQL = "SELECT TBL_503.MOOD FROM TBL_503 GROUP BY TBL_503.MOOD HAVING (TBL_503.MOOD IS NOT NULL) AND (TBL_503.MOOD <> """")"

            DoFillComboBox(cbTrackMood, sSQL, False)

        End If

        DoAdjustDropDownWidth(cbTrackMood, Me)

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Returns BRONMAP_PATH from the first row with BRONMAP_PRIO = 1. The query has no ORDER BY, so
    ''' when several rows have priority 1, the first row returned is used.
    ''' </summary>
    Public Function funcLocalGetFirstBronmap() As String

        Dim dsLocalResults As New qryOutputDataSet
        Dim strLocalReturnValue As String = ""
        Dim strLocalSQL As String

        strLocalSQL = "SELECT TBL_009.BRONMAP_PATH FROM TBL_009 WHERE TBL_009.BRONMAP_PRIO = 1"
        dsLocalResults = qryGetDataSet(strLocalSQL, blConnectStatus, pub_DB_Server_Type, "Frm_204.funcLocalGetFirstBronmap")
        ' A return value of 0 means the result set is read and then disposed. A value of 1 sets
        ' blDatabaseConnectionLost. In every case other than a row being found, the empty string
        ' is returned.
        Select Case dsLocalResults.intReturnvalue
            Case Is = 0
                If dsLocalResults.dsResults.Tables.Item(0).Rows.Count > 0 Then
                    strLocalReturnValue = dsLocalResults.dsResults.Tables.Item(0).Rows.Item(0).Item("BRONMAP_PATH")
                End If
                dsLocalResults.dsResults.Dispose()
            Case Is = 1
                blDatabaseConnectionLost = True
            Case Is = 2

        End Select

        Return strLocalReturnValue

    End Function

#Region "tabDiscogs"
    ''' <summary>
    ''' Adds the release in txtDiscogsReleaseCode either to the Discogs collection or to the wanted
    ''' list, depending on the checked radio button. If the text does not convert with CInt, error
    ''' 30050 is shown and the handler exits before the wait cursor is set.
    ''' </summary>
    Private Sub btnDiscogsAddToWantedListOrCollection_Click(sender As Object, e As EventArgs) Handles btnDiscogsAddToWantedListOrCollection.Click

        Dim classDCI As New class_DiscogsGetCollectionItem
        Dim listDCI As List(Of class_DiscogsGetCollectionItem)
        Dim intListCounter As Integer

        Try
            intListCounter = CInt(txtDiscogsReleaseCode.Text)
        Catch ex As Exception
            ErrorHandling(30050, Me.Text, Me, "")
            Exit Sub
        End Try

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        If rbDiscogsAddToCollection.Checked = True Then

            listDCI = New List(Of class_DiscogsGetCollectionItem)
            listDCI = funcDiscogsCollectionListOfItemsByReleaseCode(strGlobalDiscogsUserName, CInt(txtDiscogsReleaseCode.Text), strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret)

            If listDCI.Count = 0 Then
            ElseIf listDCI.Count > 0 Then
                classDCI = New class_DiscogsGetCollectionItem
                intListCounter = 0

                Me.Cursor = Cursors.WaitCursor
                ' Items are checked only while intListCounter is below 1. A result of -1 selects
                ' the item but lets checking go on, so a later item returning a positive value
                ' replaces it. For example, items A and B returning -1 and 0 leave A selected,
                ' while -1 and 2 leave B selected.
                For Each classLoopDCI As class_DiscogsGetCollectionItem In listDCI
                    If intListCounter < 1 Then
                        If IsNothing(intDiscogsID) Then intDiscogsID = 0
                        intListCounter = funcDiscogsReleaseCollectionCheck(intDiscogsID, classLoopDCI.id, classLoopDCI.instance_id)
                        If intListCounter = -1 Or intListCounter > 0 Then
                            classDCI = classLoopDCI
                        End If
                    End If
                Next
            End If

            ' When no item was selected, classDCI is still the fresh instance created earlier, and
            ' its id is tested against 0.
            If classDCI.id = 0 Then                                                         'Collection contains no reference to the album, so the release does not exist in the Discogs-collection

                'Collection does not contain a reference to the album, so add release to Discogs-collection
                Dim classDiscogsCollectionDataRelease As class_DiscogsCollectionData
                classDiscogsCollectionDataRelease = New class_DiscogsCollectionData
                classDiscogsCollectionDataRelease = funcDiscogsCollectionAddRelease(CInt(txtDiscogsReleaseCode.Text), strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, 1)

                ' Success requires both an error number of 0 from the add call and a non-zero
                ' table index from the synchronisation. Otherwise the three Discogs ids are
                ' cleared and the state becomes Unknown.
                intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, classDiscogsCollectionDataRelease.intDiscogsReleaseCode, classDiscogsCollectionDataRelease.intDiscogsFolderID, classDiscogsCollectionDataRelease.intDiscogsInstanceID, True, False, "CREATE", Me)

                If classDiscogsCollectionDataRelease.intErrorNumber <> 0 Or intDiscogsTableIndex = 0 Then
                    intDiscogsReleaseCode = 0
                    intDiscogsFolderID = 0
                    intDiscogsInstanceID = 0
                    dsCurrentDiscogsState = enumDiscogsState.Unknown
                Else
                    intDiscogsReleaseCode = classDiscogsCollectionDataRelease.intDiscogsReleaseCode
                    intDiscogsFolderID = classDiscogsCollectionDataRelease.intDiscogsFolderID
                    intDiscogsInstanceID = classDiscogsCollectionDataRelease.intDiscogsInstanceID
                    dsCurrentDiscogsState = enumDiscogsState.InCollection
                End If

                ' The panel is refreshed before the error message appears, and the cursors are
                ' reset first so the message box shows a normal arrow.
                subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)

                If classDiscogsCollectionDataRelease.intErrorNumber <> 0 Or intDiscogsTableIndex = 0 Then
                    Me.Cursor = Cursors.Arrow
                    Frm_000.Cursor = Cursors.Arrow
                    CustomMessagebox(Me.Text, Me, "Het album is vanwege een fout niet aan je Discogs-collectie toegevoegd!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                End If
            Else
                ' The release is already in the collection, so its ids are reused without calling
                ' the add function. The local table is still synchronised with "CREATE".
                intDiscogsReleaseCode = classDCI.id
                intDiscogsFolderID = classDCI.folder_id
                intDiscogsInstanceID = classDCI.instance_id
                dsCurrentDiscogsState = enumDiscogsState.InCollection
                intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, intDiscogsReleaseCode, intDiscogsFolderID, intDiscogsInstanceID, True, False, "CREATE", Me)
                subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)
            End If
        ElseIf rbDiscogsAddToWantedList.Checked = True Then  'add to wanted list section

            Dim blTwitterListRemove As Boolean
            blTwitterListRemove = False
            ' The release is first sent with "POST". Only if that returns False is "PUT" tried.
            ' Either success gives the Wanted state, and two failures give Unknown and an error
            ' message.
            blTwitterListRemove = funcDiscogsWantedListAddOrRemove(CInt(txtDiscogsReleaseCode.Text), strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, "POST")

            If Not blTwitterListRemove Then

                blTwitterListRemove = funcDiscogsWantedListAddOrRemove(CInt(txtDiscogsReleaseCode.Text), strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, "PUT")
                If blTwitterListRemove Then
                    blTwitterListRemove = True
                    dsCurrentDiscogsState = enumDiscogsState.Wanted
                Else
                    blTwitterListRemove = False
                End If

            Else
                blTwitterListRemove = True
            End If

            If blTwitterListRemove Then
                'Success
                dsCurrentDiscogsState = enumDiscogsState.Wanted
            Else
                dsCurrentDiscogsState = enumDiscogsState.Unknown
            End If

            subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)

            If blTwitterListRemove = True Then
                'Success
            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                CustomMessagebox(Me.Text, Me, "Het album is niet toegevoegd aan je Discogs-verlanglijst!", enumButtonType.TypeOK, enumIconType.TypeError)
            End If

        End If

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub
    ''' <summary>
    ''' A lowercase "m" anywhere in the text shows error 30274 and leaves the text unchanged.
    ''' Otherwise each character is tested on its own with CheckOpNumeriekeInput, and the kept
    ''' characters replace the text and are stored in intDiscogsReleaseCode through CInt. If no
    ''' character is kept, error 30050 is shown.
    ''' </summary>
    Private Sub txtDiscogsReleaseCode_Leave(sender As Object, e As EventArgs) Handles txtDiscogsReleaseCode.Leave

        If Len(txtDiscogsReleaseCode.Text) > 0 Then
            If InStr(txtDiscogsReleaseCode.Text, "m") = 0 Then
                Dim strLocalCleanedInput As String = ""
                Dim intLocalLoop As Integer

                For intLocalLoop = 1 To Len(txtDiscogsReleaseCode.Text)
                    If CheckOpNumeriekeInput(Mid(txtDiscogsReleaseCode.Text, intLocalLoop, 1), False) Then
                        strLocalCleanedInput = strLocalCleanedInput & Mid(txtDiscogsReleaseCode.Text, intLocalLoop, 1)
                    End If
                Next

                If Len(strLocalCleanedInput) > 0 Then
                    txtDiscogsReleaseCode.Text = strLocalCleanedInput
                    intDiscogsReleaseCode = CInt(strLocalCleanedInput)
                Else
                    ErrorHandling(30050, Me.Text, Me, "")
                End If
            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30274, Me.Text, Me, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clearing both radio buttons keeps the add button disabled until a choice is made. Setting
    ''' strOldDiscogsFolderName to Nothing stops cbDiscogsFolder_SelectedIndexChanged from moving
    ''' any folder while the release is unknown.
    ''' </summary>
    Private Sub pnlDiscogsUnknown_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDiscogsUnknown.VisibleChanged

        If pnlDiscogsUnknown.Visible = True Then
            rbDiscogsAddToCollection.Checked = False
            rbDiscogsAddToWantedList.Checked = False
            btnDiscogsAddToWantedListOrCollection.Enabled = False
            strOldDiscogsFolderName = Nothing
            txtDiscogsReleaseCode.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Checking either radio button enables the add button. These handlers never disable it again;
    ''' only showing the Unknown panel does.
    ''' </summary>
    Private Sub rbDiscogsAddToCollection_CheckedChanged(sender As Object, e As EventArgs) Handles rbDiscogsAddToCollection.CheckedChanged

        If rbDiscogsAddToCollection.Checked = True Then btnDiscogsAddToWantedListOrCollection.Enabled = True

    End Sub
    Private Sub rbDiscogsAddToWantedList_CheckedChanged(sender As Object, e As EventArgs) Handles rbDiscogsAddToWantedList.CheckedChanged

        If rbDiscogsAddToWantedList.Checked = True Then btnDiscogsAddToWantedListOrCollection.Enabled = True

    End Sub

    ''' <summary>
    ''' The delete button needs its check box to be ticked first. The folder combo is set to the
    ''' folder whose id matches intDiscogsFolderID, and that name is kept for restoring it later. If
    ''' no folder matches, both keep their previous values.
    ''' </summary>
    Private Sub pnlDiscogsInCollection_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDiscogsInCollection.VisibleChanged

        If pnlDiscogsInCollection.Visible = True Then

            chkDiscogsCollectionDelete.Checked = False
            btnDiscogsCollectionDelete.Enabled = False

            For Each valueDiscogsFolders As class_DiscogsCollectionFolders In lstDiscogsCollectionFolders
                If valueDiscogsFolders.id = intDiscogsFolderID Then
                    ' Text is assigned before the name is recorded, so a SelectedIndexChanged
                    ' raised by this assignment still sees the earlier strOldDiscogsFolderName.
                    cbDiscogsFolder.Text = valueDiscogsFolders.name
                    strOldDiscogsFolderName = cbDiscogsFolder.Text
                End If
            Next

        End If

    End Sub
    Private Sub pnlDiscogsWanted_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDiscogsWanted.VisibleChanged

        If pnlDiscogsWanted.Visible = True Then
            chkDiscogsWantedListDelete.Checked = False
            btnDiscogsWantedListDelete.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' The delete button is enabled only while its check box is ticked, so removing a release takes
    ''' two deliberate actions.
    ''' </summary>
    Private Sub chkDiscogsWantedListDelete_CheckedChanged(sender As Object, e As EventArgs) Handles chkDiscogsWantedListDelete.CheckedChanged

        If chkDiscogsWantedListDelete.Checked = True Then
            btnDiscogsWantedListDelete.Enabled = True
        Else
            btnDiscogsWantedListDelete.Enabled = False
        End If

    End Sub
    Private Sub chkDiscogsCollectionDelete_CheckedChanged(sender As Object, e As EventArgs) Handles chkDiscogsCollectionDelete.CheckedChanged

        If chkDiscogsCollectionDelete.Checked = True Then
            btnDiscogsCollectionDelete.Enabled = True
        Else
            btnDiscogsCollectionDelete.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' A successful "DELETE" gives the Unknown state, and a failure keeps Wanted. The panel is
    ''' refreshed before any error message.
    ''' </summary>
    Private Sub btnDiscogsWantedListDelete_Click(sender As Object, e As EventArgs) Handles btnDiscogsWantedListDelete.Click

        Dim valueTwitterListRemove As Boolean
        valueTwitterListRemove = funcDiscogsWantedListAddOrRemove(intDiscogsReleaseCode, strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, "DELETE")

        If valueTwitterListRemove Then
            'Success
            dsCurrentDiscogsState = enumDiscogsState.Unknown
        Else
            dsCurrentDiscogsState = enumDiscogsState.Wanted
        End If

        subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)

        If valueTwitterListRemove = True Then
            'Success
        Else
            CustomMessagebox(Me.Text, Me, "Het album is niet verwijderd van je Discogs-verlanglijst!", enumButtonType.TypeOK, enumIconType.TypeError)
        End If

    End Sub
    ''' <summary>
    ''' The current state becomes the two flags passed to the synchronisation. The release is
    ''' removed through Discogs first, and then the album's DISCOGS_ID is cleared in TBL_502 without
    ''' regard to that result.
    ''' </summary>
    Private Sub btnDiscogsCollectionDelete_Click(sender As Object, e As EventArgs) Handles btnDiscogsCollectionDelete.Click

        Dim objLocalDiscogsRelease As New class_DiscogsCollectionData
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        Dim blStateRelease As Boolean
        Dim blStateWanted As Boolean

        Select Case dsCurrentDiscogsState
            Case Is = enumDiscogsState.Unknown
                blStateRelease = False
                blStateWanted = False
            Case Is = enumDiscogsState.InCollection
                blStateRelease = True
                blStateWanted = False
            Case Is = enumDiscogsState.Wanted
                blStateRelease = False
                blStateWanted = True
        End Select

        objLocalDiscogsRelease = funcDiscogsCollectionRemoveRelease(intDiscogsReleaseCode, intDiscogsInstanceID, strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName)

        Dim strSQL As String
        strSQL = "UPDATE TBL_502 Set TBL_502.DISCOGS_ID = NULL WHERE TBL_502.ALBUM_ID = " & intAlbumID
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
        intDiscogsID = 0
        ' intDiscogsID and the table index are reset to 0 before synchronising. Only an error
        ' number of 0 together with a return of -1 counts as success, and any other combination
        ' keeps InCollection and shows an error.
        intDiscogsTableIndex = 0
        intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, intDiscogsReleaseCode, intDiscogsFolderID, intDiscogsInstanceID, blStateRelease, blStateWanted, "DELETE", Me)

        If objLocalDiscogsRelease.intErrorNumber <> 0 Or intDiscogsTableIndex <> -1 Then
            dsCurrentDiscogsState = enumDiscogsState.InCollection
            CustomMessagebox(Me.Text, Me, "Het album is vanwege een fout niet verwijderd van je Discogs-collectie!", enumButtonType.TypeOK, enumIconType.TypeError)
        ElseIf objLocalDiscogsRelease.intErrorNumber = 0 And intDiscogsTableIndex = -1 Then
            dsCurrentDiscogsState = enumDiscogsState.Unknown
        End If
        subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub
    ''' <summary>
    ''' The folder is moved only after the InCollection panel has recorded strOldDiscogsFolderName.
    ''' A return of -1 restores the old name and shows a message, and any other value counts as
    ''' success. strOldDiscogsFolderName is not updated here, so a later failure restores the name
    ''' recorded when the panel was shown.
    ''' </summary>
    Private Sub cbDiscogsFolder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDiscogsFolder.SelectedIndexChanged

        If Not IsNothing(strOldDiscogsFolderName) Then
            Dim intReturnCode As Integer = funcLocalDiscogsMoveFolder()

            Select Case intReturnCode
                Case Is <> -1
                    'Success
                Case Else
                    'Fail
                    cbDiscogsFolder.Text = strOldDiscogsFolderName
                    CustomMessagebox(Me.Text, Me, "Het album is vanwege een fout niet verplaatst naar de gewenste Discogs-folder!", enumButtonType.TypeOK, enumIconType.TypeInformation)
            End Select
        End If

    End Sub

#End Region 'tabDiscogs

#End Region 'Procedures


    ''' <summary>
    ''' An empty box sets the artist id to 0 and passes validation. Otherwise the name passes
    ''' through DoDeleteHaakje and DoTekstConversie and is written back before it is looked up. An
    ''' ARTIEST_ID of 0 leads to the question whether the artist should be added.
    ''' </summary>
    Private Sub txtAlbumArtist_Validating(sender As Object, e As CancelEventArgs) Handles txtAlbumArtist.Validating


        Dim strLocalArtistname As String = ""
        Dim classTextboxSuggestionListArtistLocal As New classTextboxSuggestionListArtist

        If txtAlbumArtist.Text.Length > 0 Then

            strLocalArtistname = DoDeleteHaakje(txtAlbumArtist.Text)
            strLocalArtistname = DoTekstConversie(strLocalArtistname, intGlobalTxtConvert_Album_Artist)
            txtAlbumArtist.Text = strLocalArtistname
            classTextboxSuggestionListArtistLocal = GetArtistID(strLocalArtistname, pub_DB_Server_Type)
            Select Case classTextboxSuggestionListArtistLocal.ARTIEST_ID
                Case Is = 0

                    If CustomMessagebox(Me.Text, Me, "De artiest " & vbCrLf & strLocalArtistname & vbCrLf & "bestaat niet, wil je deze artiest toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
                        ' Frm_325 opens modally in Add mode with the cleaned name. On OK, its id
                        ' and name are taken, and its genre and language fill the album fields
                        ' only when those are still empty.
                        Dim frmArtist As New Frm_325
                        frmArtist.interface_FormMode = enumFormMode.Add
                        frmArtist.interface_strArtistName = strLocalArtistname
                        frmArtist.ShowDialog()

                        If frmArtist.DialogResult = Windows.Forms.DialogResult.OK Then
                            MyAlbumArtistData.intArtistID = frmArtist.interface_intArtiestID
                            txtAlbumArtist.Text = frmArtist.interface_strArtistName
                            txtAlbumArtist.ForeColor = Color.FromKnownColor(KnownColor.WindowText)

                            If Len(txtAlbumGenre.Text) = 0 Then
                                intAlbumGenreID = frmArtist.interface_intGenreID
                                txtAlbumGenre.Text = GetGenre(intAlbumGenreID, pub_DB_Server_Type)
                                txtAlbumGenre.Tag = txtAlbumGenre.Text
                                txtAlbumGenre.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                            End If

                            If cbAlbumTaal.Text.Length = 0 Then
                                intAlbumTaalID = frmArtist.interface_intTaalID
                                cbAlbumTaal.Text = GetTaalByID(intAlbumTaalID, pub_DB_Server_Type)
                                cbAlbumTaal.Tag = cbAlbumTaal.Text
                            End If

                            ' The "do_refresh" tags replace the genre tag set a few lines earlier,
                            ' and they mark the artist and genre boxes.
                            txtAlbumArtist.Tag = "do_refresh"
                            txtTrackArtist.Tag = "do_refresh"
                            txtTrackCoverArtist.Tag = "do_refresh"

                            txtAlbumGenre.Tag = "do_refresh"
                            txtTrackGenre.Tag = "do_refresh"

                        Else
                            ' When the dialog is cancelled, the text goes back to the value held
                            ' in Tag, the artist id is reset to 0, and e.Cancel keeps focus in the
                            ' box. The No branch below restores the text in the same way but
                            ' leaves the artist id unchanged.
                            txtAlbumArtist.Text = txtAlbumArtist.Tag
                            MyAlbumArtistData.intArtistID = 0
                            txtAlbumArtist.ForeColor = Color.FromKnownColor(KnownColor.WindowText)

                            subLocalGetArtistGenreAndLanguage(txtAlbumArtist.Text, "Album")
                            e.Cancel = True

                        End If
                    Else
                        txtAlbumArtist.Text = txtAlbumArtist.Tag
                        txtAlbumArtist.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                        subLocalGetArtistGenreAndLanguage(txtAlbumArtist.Text, "Album")
                        e.Cancel = True
                    End If
                Case Else
                    ' The artist was found, so only its genre and language are loaded for the
                    ' album, and validation passes.
                    subLocalGetArtistGenreAndLanguage(txtAlbumArtist.Text, "Album")
            End Select


        Else
            MyAlbumArtistData.intArtistID = 0
        End If

    End Sub

End Class
