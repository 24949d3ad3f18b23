Imports Un4seen.Bass
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' The harddiskaudio player: an MDI child that plays a playlist of harddiskaudio tracks through
''' BASS. A playlist entry with a TrackID is looked up in TBL_503 for its current file (or in the
''' folder given by interface_strDifferentLocation); an entry with TrackID 0 plays its FileName and
''' shows the bare file name. Other forms read the file now playing so they do not rename it.
''' </summary>
Public Class Frm_013

    ''' <summary>
    ''' One playlist entry. It is kept in the Tag of its row in lstvHDATracks.
    ''' </summary>
    Public Class classPlaylistItem
        Public TrackID As Integer
        Public FileName As String = ""
    End Class

    Private lstPlaylistItems As New List(Of classPlaylistItem)
    Private intStreamHandle As Integer
    Private intCurrentIndex As Integer = -1
    Private strCurrentlyPlayingAudioFileName As String = ""
    Private blPaused As Boolean
    Private blUseDifferentLocation As Boolean
    Private strDifferentLocation As String = ""

    Private Const strStatusPlaying As String = "Speelt"
    Private Const strStatusPaused As String = "Gepauzeerd"
    Private Const strStatusPlayed As String = "Afgespeeld"
    Private Const strStatusStopped As String = "Gestopt"
    Private Const strStatusFileNotFound As String = "Bestand niet gevonden"
    Private Const strStatusTrackNotFound As String = "Track niet gevonden"
    Private Const strStatusNotPlayable As String = "Niet af te spelen"

#Region "Interface"
    ''' <summary>
    ''' Plays the list in the open player, or in a new one inside the main window.
    ''' </summary>
    Friend Shared Sub subPlay(ByVal lstItems As List(Of classPlaylistItem))
        Dim frmAudioPlayer As Frm_013 = Nothing
        For Each frmTmp As Form In Application.OpenForms
            If frmTmp.Name = "Frm_013" Then frmAudioPlayer = frmTmp
        Next
        If Not IsNothing(frmAudioPlayer) Then
            frmAudioPlayer.interface_ListPlaylistItems = lstItems
            frmAudioPlayer.StartUp(False)
        Else
            frmAudioPlayer = New Frm_013
            frmAudioPlayer.interface_ListPlaylistItems = lstItems
            frmAudioPlayer.TopLevel = False
            frmAudioPlayer.MdiParent = Frm_000
            frmAudioPlayer.Show()
            frmAudioPlayer.StartUp(True)
        End If
    End Sub

    Public Property interface_ListPlaylistItems As List(Of classPlaylistItem)
        Get
            Return lstPlaylistItems
        End Get
        Set(value As List(Of classPlaylistItem))
            If IsNothing(value) Then
                lstPlaylistItems = New List(Of classPlaylistItem)
            Else
                lstPlaylistItems = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The full path of the file that is playing or paused; "" when nothing plays.
    ''' </summary>
    Public ReadOnly Property interface_strCurrentlyPlayingAudioFileName As String
        Get
            Return strCurrentlyPlayingAudioFileName
        End Get
    End Property

    Public Property interface_blUseDifferentLocation As Boolean
        Get
            Return blUseDifferentLocation
        End Get
        Set(value As Boolean)
            blUseDifferentLocation = value
        End Set
    End Property

    Public Property interface_strDifferentLocation As String
        Get
            Return strDifferentLocation
        End Get
        Set(value As String)
            strDifferentLocation = NZ_str(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Loads interface_ListPlaylistItems into the player and plays it from the first entry. A new
    ''' player passes True after Show; a running player gets False and stops the current track
    ''' first.
    ''' </summary>
    Public Sub StartUp(ByVal _IsNewInstance As Boolean)
        If _IsNewInstance = False Then
            subLocalStop(False)
        End If

        subLocalFillPlaylist()
        lblStatus.Text = ""

        If lstvHDATracks.Items.Count > 0 Then
            subLocalPlayFrom(0)
        End If

        Me.BringToFront()
    End Sub
#End Region

#Region "Form events"
    Private Sub Frm_013_Load(sender As Object, e As EventArgs) Handles Me.Load
        subLocalFillPlaylist()
    End Sub

    Private Sub Frm_013_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        tmrPlayback.Enabled = False
        subLocalFreeStream()
    End Sub

    Private Sub btnPlay_Click(sender As Object, e As EventArgs) Handles btnPlay.Click
        If blPaused And intStreamHandle <> 0 Then
            Bass.BASS_ChannelPlay(intStreamHandle, False)
            blPaused = False
            subLocalSetRowStatus(intCurrentIndex, strStatusPlaying)
            tmrPlayback.Enabled = True
        ElseIf lstvHDATracks.SelectedItems.Count > 0 Then
            lblStatus.Text = ""
            subLocalPlayFrom(lstvHDATracks.SelectedItems(0).Index)
        ElseIf lstvHDATracks.Items.Count > 0 Then
            lblStatus.Text = ""
            subLocalPlayFrom(0)
        End If
    End Sub

    Private Sub btnPause_Click(sender As Object, e As EventArgs) Handles btnPause.Click
        If intStreamHandle <> 0 And blPaused = False Then
            If Bass.BASS_ChannelPause(intStreamHandle) Then
                blPaused = True
                subLocalSetRowStatus(intCurrentIndex, strStatusPaused)
            End If
        End If
    End Sub

    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click
        subLocalStop(True)
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        If intCurrentIndex >= 0 Then
            subLocalSetRowStatus(intCurrentIndex, strStatusStopped)
            subLocalPlayFrom(intCurrentIndex + 1)
        End If
    End Sub

    Private Sub lstvHDATracks_DoubleClick(sender As Object, e As EventArgs) Handles lstvHDATracks.DoubleClick
        If lstvHDATracks.SelectedItems.Count > 0 Then
            If intCurrentIndex >= 0 Then subLocalSetRowStatus(intCurrentIndex, strStatusStopped)
            subLocalPlayFrom(lstvHDATracks.SelectedItems(0).Index)
        End If
    End Sub

    ''' <summary>
    ''' Shows the position of the playing track and goes on with the next entry when it ends.
    ''' </summary>
    Private Sub tmrPlayback_Tick(sender As Object, e As EventArgs) Handles tmrPlayback.Tick
        If intStreamHandle = 0 Then
            tmrPlayback.Enabled = False
            Exit Sub
        End If

        Dim lngLength As Long = Bass.BASS_ChannelGetLength(intStreamHandle, BASSMode.BASS_POS_BYTE)
        Dim lngPosition As Long = Bass.BASS_ChannelGetPosition(intStreamHandle, BASSMode.BASS_POS_BYTE)

        If lngLength > 0 Then
            pgbPosition.Value = CInt(Math.Min(1000, Math.Max(0, lngPosition * 1000 \ lngLength)))
            lblTime.Text = funcLocalFormatSeconds(Bass.BASS_ChannelBytes2Seconds(intStreamHandle, lngPosition)) & " / " &
                           funcLocalFormatSeconds(Bass.BASS_ChannelBytes2Seconds(intStreamHandle, lngLength))
        End If

        If blPaused = False AndAlso Bass.BASS_ChannelIsActive(intStreamHandle) = BASSActive.BASS_ACTIVE_STOPPED Then
            subLocalSetRowStatus(intCurrentIndex, strStatusPlayed)
            subLocalPlayFrom(intCurrentIndex + 1)
        End If
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Fills lstvHDATracks from the playlist. Entries with a TrackID get the current file of the
    ''' track from TBL_503, or of the other folder when one is given.
    ''' </summary>
    Private Sub subLocalFillPlaylist()
        lstvHDATracks.BeginUpdate()
        lstvHDATracks.Items.Clear()
        intCurrentIndex = -1

        For Each objPlaylistItem As classPlaylistItem In lstPlaylistItems
            Dim lviRow As New ListViewItem
            Dim strArtist As String = ""
            Dim strStatus As String = ""

            If objPlaylistItem.TrackID > 0 Then
                Dim arrTrack As String() = funcLocalGetTrack(objPlaylistItem.TrackID)
                If IsNothing(arrTrack) Then
                    lviRow.Text = "Track " & objPlaylistItem.TrackID
                    strStatus = strStatusTrackNotFound
                Else
                    If blUseDifferentLocation And strDifferentLocation.Length > 0 Then
                        objPlaylistItem.FileName = ReturnUniformPad(strDifferentLocation) & arrTrack(1)
                    Else
                        objPlaylistItem.FileName = arrTrack(0) & arrTrack(1)
                    End If
                    lviRow.Text = arrTrack(3)
                    strArtist = arrTrack(2)
                End If
            Else
                lviRow.Text = System.IO.Path.GetFileNameWithoutExtension(NZ_str(objPlaylistItem.FileName, ""))
            End If

            lviRow.Tag = objPlaylistItem
            lviRow.SubItems.Add(strArtist)
            If strStatus.Length = 0 AndAlso CheckFileExistence(objPlaylistItem.FileName) Then
                lviRow.SubItems.Add(funcGetTrackDuration(objPlaylistItem.FileName))
            Else
                lviRow.SubItems.Add("")
            End If
            lviRow.SubItems.Add(strStatus)
            lstvHDATracks.Items.Add(lviRow)
        Next

        lstvHDATracks.EndUpdate()
    End Sub

    ''' <summary>
    ''' Location, file name, artist and title of a track, or Nothing when TBL_503 has no such track.
    ''' </summary>
    Private Function funcLocalGetTrack(ByVal _TrackID As Integer) As String()
        Dim strSQL As String = "SELECT TBL_503.HDA_BESTAND_LOCATIE, TBL_503.HDA_BESTAND_NAAM, TBL_101.ARTIEST, TBL_102.TITEL " &
                               "FROM (TBL_503 LEFT JOIN TBL_101 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) " &
                               "LEFT JOIN TBL_102 ON TBL_102.TITEL_ID = TBL_503.TITEL_ID WHERE TBL_503.TRACK_ID = @TrackID;"
        If blConnectStatus = False Then Return Nothing

        Dim dtTrack As DataTable = funcParameterSelect(strSQL, "Frm_013.funcLocalGetTrack", _TrackID)
        If dtTrack Is Nothing OrElse dtTrack.Rows.Count = 0 Then Return Nothing
        Dim drTrack As DataRow = dtTrack.Rows(0)
        Return {NZ_str(drTrack("HDA_BESTAND_LOCATIE"), ""), NZ_str(drTrack("HDA_BESTAND_NAAM"), ""), NZ_str(drTrack("ARTIEST"), ""), NZ_str(drTrack("TITEL"), "")}
    End Function

    ''' <summary>
    ''' Plays the first entry from _Index on that can be played. Entries whose file is missing or
    ''' cannot be opened are marked in the list and reported in the status line, and skipped.
    ''' Past the last entry the player stops.
    ''' </summary>
    Private Sub subLocalPlayFrom(ByVal _Index As Integer)
        subLocalFreeStream()
        blPaused = False

        For intIndex As Integer = _Index To lstvHDATracks.Items.Count - 1
            Dim objPlaylistItem As classPlaylistItem = CType(lstvHDATracks.Items(intIndex).Tag, classPlaylistItem)

            If lstvHDATracks.Items(intIndex).SubItems(3).Text = strStatusTrackNotFound Then
                lblStatus.Text = "Track " & objPlaylistItem.TrackID & " komt niet voor in de database."
            ElseIf CheckFileExistence(objPlaylistItem.FileName) = False Then
                subLocalSetRowStatus(intIndex, strStatusFileNotFound)
                lstvHDATracks.Items(intIndex).ForeColor = Color.Red
                lblStatus.Text = "Het audiobestand '" & objPlaylistItem.FileName & "' bestaat niet."
                WriteToLog("", "Frm_013.subLocalPlayFrom", 0, "File not found: '" & objPlaylistItem.FileName & "'.", False)
            Else
                intStreamHandle = Bass.BASS_StreamCreateFile(objPlaylistItem.FileName, 0, 0, BASSFlag.BASS_DEFAULT)
                If intStreamHandle <> 0 AndAlso Bass.BASS_ChannelPlay(intStreamHandle, False) Then
                    intCurrentIndex = intIndex
                    strCurrentlyPlayingAudioFileName = objPlaylistItem.FileName
                    subLocalSetRowStatus(intIndex, strStatusPlaying)
                    lstvHDATracks.Items(intIndex).EnsureVisible()
                    lblNowPlaying.Text = Replace(lstvHDATracks.Items(intIndex).Text, "&", "&&")
                    pgbPosition.Value = 0
                    tmrPlayback.Enabled = True
                    Exit Sub
                End If

                Dim beError As BASSError = Bass.BASS_ErrorGetCode()
                subLocalFreeStream()
                subLocalSetRowStatus(intIndex, strStatusNotPlayable)
                lstvHDATracks.Items(intIndex).ForeColor = Color.Red
                lblStatus.Text = "Het audiobestand '" & objPlaylistItem.FileName & "' kan niet worden afgespeeld (BASS-fout " & CInt(beError) & ")."
            End If
        Next

        ' Nothing (more) to play.
        intCurrentIndex = -1
        tmrPlayback.Enabled = False
        lblNowPlaying.Text = ""
        pgbPosition.Value = 0
        If lblStatus.Text.Length = 0 Then lblStatus.Text = "Einde van de afspeellijst."
    End Sub

    Private Sub subLocalStop(ByVal _MarkRow As Boolean)
        tmrPlayback.Enabled = False
        If intStreamHandle <> 0 Then
            Bass.BASS_ChannelStop(intStreamHandle)
        End If
        subLocalFreeStream()
        If _MarkRow And intCurrentIndex >= 0 Then subLocalSetRowStatus(intCurrentIndex, strStatusStopped)
        intCurrentIndex = -1
        blPaused = False
        lblNowPlaying.Text = ""
        pgbPosition.Value = 0
    End Sub

    Private Sub subLocalFreeStream()
        If intStreamHandle <> 0 Then
            Bass.BASS_StreamFree(intStreamHandle)
            intStreamHandle = 0
        End If
        strCurrentlyPlayingAudioFileName = ""
    End Sub

    Private Sub subLocalSetRowStatus(ByVal _Index As Integer, ByVal _Status As String)
        If _Index >= 0 And _Index < lstvHDATracks.Items.Count Then
            lstvHDATracks.Items(_Index).SubItems(3).Text = _Status
        End If
    End Sub

    Private Function funcLocalFormatSeconds(ByVal _Seconds As Double) As String
        If _Seconds < 0 Then _Seconds = 0
        Return TimeSpan.FromSeconds(Math.Floor(_Seconds)).ToString("mm\:ss")
    End Function
#End Region

End Class
