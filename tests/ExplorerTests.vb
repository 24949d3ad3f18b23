Imports System.IO
Imports MySql.Data.MySqlClient
Imports MuziekDatabase

' The MuziekDatabase Verkenner (Frm_411) on a source folder with short audio files, and the
' harddiskaudio player (Frm_013) playing through the BASS stand-in.

''' <summary>A new music database for the explorer tests, dropped afterwards.</summary>
Public Class ExplorerDatabase
    Implements IDisposable

    ''' <summary>
    ''' These constants repeat the server and admin account of DatabaseTestServer; port 3306 is
    ''' written directly into AdminConnection and OpenAsCurrent.
    ''' </summary>
    Public Const Host As String = "127.0.0.1"
    Public Const AdminUser As String = "md_app_admin"
    Public Const AdminPassword As String = "YOUR_MYSQL_ADMIN_PASSWORD"
    Public ReadOnly Name As String = "explorer_t_" & Guid.NewGuid.ToString("N").Substring(0, 10)
    Public ReadOnly Created As Boolean

    ''' <summary>
    ''' Returns a new, unopened connection on each call, with pooling off so each Close ends the
    ''' session.
    ''' </summary>
    Public Shared Function AdminConnection() As MySqlConnection
        Return New MySqlConnection("Server=" & Host & ";Port=3306;Database=mysql;Uid=" & AdminUser & ";Pwd=" & AdminPassword & ";Pooling=false;")
    End Function

    Public Sub New()
        ' The creation routine only needs a bar to report to, and this one is never shown.
        Created = mod_Database.DoCreateMySQLDatabase(Name, New ProgressBar With {.Maximum = 100}, AdminConnection())
    End Sub

    ''' <summary>Makes this database the program's current MySQL database.</summary>
    Public Sub OpenAsCurrent()
        ' The program's connection is opened and asserted first; then the same globals are set as
        ' in DatabaseTestServer.OpenAsCurrent.
        Assert.True(mod_Database.funcOpenConnectionWithDatabase("MySQL", "", Host, "3306", Name, AdminUser, AdminPassword, "", Nothing))
        pub_DB_Server_Type = "MySQL"
        pub_DB_DatabaseName = Name
        _blConnectStatus = True
    End Sub

    Public Sub Execute(strSQL As String, ParamArray arrValues As Object())
        Using cn = AdminConnection()
            cn.Open()
            cn.ChangeDatabase(Name)
            Dim cmd As New MySqlCommand(strSQL, cn)
            For i As Integer = 0 To arrValues.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, arrValues(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Closes the program's connection, then drops the database on a fresh admin connection with
    ''' DROP DATABASE IF EXISTS, the name in backquotes.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If pub_MySQL_DatabaseVerbinding IsNot Nothing Then pub_MySQL_DatabaseVerbinding.Close()
        Using cn = AdminConnection()
            cn.Open()
            Call New MySqlCommand("DROP DATABASE IF EXISTS `" & Name & "`", cn).ExecuteNonQuery()
        End Using
    End Sub
End Class

Public Class ExplorerTests
    Implements IClassFixture(Of ExplorerDatabase)

    Private ReadOnly db As ExplorerDatabase

    ''' <summary>
    ''' xUnit builds a new ExplorerTests for every test, so each test reopens the shared database,
    ''' reloads the settings and runs the audio start-up before its forms are made.
    ''' </summary>
    Public Sub New(fixture As ExplorerDatabase)
        db = fixture
        Assert.True(db.Created)
        db.OpenAsCurrent()
        ' The settings, as the start loads them (the external audio editor among them).
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.ParameterCheckAndConvert()
        ' The logging flag is a shared global that the session test sets False, so it is set True
        ' here for each test.
        blCommandLineArgumentSkipAppLogging = True
        _Mod_AudioStart.subAudioStartUp()
    End Sub

    ' A source folder with three audio files; the first has a track in TBL_503 and a second track
    ' points to a file that is not on disk.
    Private Function MakeSourceFolder() As String
        ' A unique folder under the temp path keeps the tests from sharing files.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "explorer_t_" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Directory.CreateDirectory(strFolder)
        For Each strName As String In {"a_een.wav", "b_twee.wav", "c_drie.wav"}
            WriteWave(Path.Combine(strFolder, strName), 0.3)
        Next

        ' The fixture database is shared by all tests of the class, so source folders and tracks
        ' left by an earlier test are removed first.
        db.Execute("DELETE FROM TBL_009")
        db.Execute("DELETE FROM TBL_503")
        ' The folder becomes the only source folder, with priority 1, which is the node
        ' OpenExplorerOn expects below the top-level node.
        db.Execute("INSERT INTO TBL_009 ( BRONMAP_PATH, BRONMAP_PRIO ) VALUES ( @p0, 1 )", strFolder)
        ' The tracks store the folder in the form ReturnUniformPad gives, while TBL_009 keeps the
        ' path as created.
        Dim strLocation As String = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.ReturnUniformPad(strFolder)
        ' Track 7 of artist 3 points at a_een.wav, so that file matches. Track 8 points at
        ' weg.wav, which is never written, so the listing gets a fourth row for missing audio.
        db.Execute("INSERT INTO TBL_503 ( TRACK_ID, ARTIEST_ID, TITEL_ID, IS_HDA, HDA_BESTAND_LOCATIE, HDA_BESTAND_NAAM ) VALUES ( 7, 3, 5, 1, @p0, 'a_een.wav' )", strLocation)
        db.Execute("INSERT INTO TBL_503 ( TRACK_ID, ARTIEST_ID, TITEL_ID, IS_HDA, HDA_BESTAND_LOCATIE, HDA_BESTAND_NAAM ) VALUES ( 8, 3, 6, 1, @p0, 'weg.wav' )", strLocation)
        Return strFolder
    End Function

    ' Opens the explorer, selects the source folder and waits until the match states are known.
    Private Shared Function OpenExplorerOn(strFolder As String) As Frm_411
        ' The tree fills asynchronously, so messages are pumped until it has a node, for at most
        ' 15 seconds. The loop itself does not fail on a time-out; the asserts after it do.
        Dim frm As New Frm_411
        frm.Show()
        Dim sw = Stopwatch.StartNew()
        Do While frm.trvwFolders.Nodes.Count = 0 And sw.Elapsed.TotalSeconds < 15
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        WaitUntilIdle(frm)
        ' The first child of the top-level node is the source folder, and its Name holds the full
        ' path.
        Dim ctnBronmap As TreeNode = frm.trvwFolders.Nodes(0).Nodes(0)
        Assert.Equal(strFolder, ctnBronmap.Name)
        ' Selecting the node lists its contents and starts the match checks that WaitUntilIdle
        ' waits for.
        frm.trvwFolders.SelectedNode = ctnBronmap
        WaitUntilIdle(frm)
        Return frm
    End Function

    ''' <summary>
    ''' Pumps messages, through which the background workers deliver their results, until both
    ''' workers are idle and no file row is still NOT_CHECKED, or 15 seconds pass. Ten more rounds
    ''' of DoEvents then let follow-up messages run.
    ''' </summary>
    Private Shared Sub WaitUntilIdle(frm As Frm_411)
        Dim sw = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
            Dim blPending As Boolean = frm.bgwGetFileSyncStatus.IsBusy Or frm.bgwGetFolderSyncStatus.IsBusy
            For Each lvi As CustomListviewItem_A In frm.lstvwFolderContents.Items
                If lvi.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE And lvi.SyncStatus = CustomListviewItem_A.enumSyncStatus.NOT_CHECKED Then blPending = True
            Next
            If Not blPending Or sw.Elapsed.TotalSeconds > 15 Then Exit Do
        Loop
        For i As Integer = 1 To 10
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Finds a row by its displayed text and returns Nothing when it is absent, which the tests use
    ''' to check that a row is gone.
    ''' </summary>
    Private Shared Function Row(frm As Frm_411, strName As String) As CustomListviewItem_A
        For Each lvi As CustomListviewItem_A In frm.lstvwFolderContents.Items
            If lvi.Text = strName Then Return lvi
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub FolderListsItsAudioFilesWithTheirMatchStates()
        Dim strFolder As String = MakeSourceFolder()
        Try
            RunOnUiThread(
                Sub()
                    Dim frm = OpenExplorerOn(strFolder)
                    Try
                        ' There are four rows: the three files and the missing weg.wav of track 8.
                        Assert.Equal(4, frm.lstvwFolderContents.Items.Count)
    
                        ' The matched row carries the track and artist IDs of track 7 and is shown
                        ' in green; an unmatched file is red.
                        Dim lviMatched = Row(frm, "a_een.wav")
                        Assert.Equal(CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH, lviMatched.SyncStatus)
                        Assert.Equal(7, lviMatched.TrackID)
                        Assert.Equal(3, lviMatched.ArtiestID)
                        Assert.Equal(Color.Green, lviMatched.ForeColor)
    
                        Assert.Equal(CustomListviewItem_A.enumSyncStatus.CHECKED_NO_MATCH, Row(frm, "b_twee.wav").SyncStatus)
                        Assert.Equal(Color.Red, Row(frm, "c_drie.wav").ForeColor)
                        Assert.Equal(CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING, Row(frm, "weg.wav").SyncStatus)

                        ' Only the matched file while the filter is on, all four again when it is off.
                        frm.tsbtnShowMatchedFiles.PerformClick()
                        Assert.Equal("a_een.wav", Assert.Single(frm.lstvwFolderContents.Items.Cast(Of ListViewItem)).Text)
                        frm.tsbtnShowMatchedFiles.PerformClick()
                        Assert.Equal(4, frm.lstvwFolderContents.Items.Count)

                        ' A selected file is added to the hard-disk audio wizard that is already open.
                        Dim blConfigComplete As Boolean = blGlobalHDA_ConfigComplete
                        blGlobalHDA_ConfigComplete = True
                        Using frmWizard As New Frm_402
                            frmWizard.Show()
                            ' The selection is cleared first, so only b_twee.wav is selected when
                            ' the menu item runs.
                            frm.lstvwFolderContents.SelectedItems.Clear()
                            Row(frm, "b_twee.wav").Selected = True
                            frm.tsmiAddHarddiskaudioTrack.PerformClick()
                            ' The open wizard's list then holds one entry, the Tag text of the
                            ' selected row.
                            Assert.Equal(CStr(Row(frm, "b_twee.wav").Tag), Assert.Single(frmWizard.interface_lstNewHarddiskaudioTracks))
                        End Using
                        blGlobalHDA_ConfigComplete = blConfigComplete
                    Finally
                        frm.Close()
                    End Try
                End Sub)
        Finally
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub SearchListsTheFilesWhoseNameContainsTheText()
        Dim strFolder As String = MakeSourceFolder()
        Directory.CreateDirectory(Path.Combine(strFolder, "live"))
        WriteWave(Path.Combine(strFolder, "live", "een_live.wav"), 0.3)
        Try
            RunOnUiThread(
                Sub()
                    Dim frm = OpenExplorerOn(strFolder)
                    Try
                        ' The search ignores case and reaches subfolders: EEN finds a_een.wav and
                        ' live\een_live.wav, but not b_twee.wav, c_drie.wav or the missing
                        ' weg.wav.
                        frm.txtFileSearch.Text = "EEN"
                        Assert.True(frm.btnSearchForFiles.Enabled)
                        frm.btnSearchForFiles.PerformClick()
                        WaitUntilIdle(frm)
    
                        ' The names are sorted, so the check does not depend on the order in which
                        ' the search lists its results.
                        Dim lstNames = frm.lstvwFolderContents.Items.Cast(Of ListViewItem).Select(Function(x) x.Text).OrderBy(Function(x) x).ToList()
                        Assert.Equal({"a_een.wav", "een_live.wav"}, lstNames)
                        ' A found file keeps its match state, so a_een.wav is still matched.
                        Assert.Equal(CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH, Row(frm, "a_een.wav").SyncStatus)
    
                        ' The filter of matched files shows only the matched file; a second click on
                        ' it shows both again and leaves no filter checked.
                        frm.tsmiShowMatchedFiles.PerformClick()
                        Assert.Equal(1, frm.lstvwFolderContents.Items.Count)
                        frm.tsmiShowMatchedFiles.PerformClick()
                        Assert.Equal(2, frm.lstvwFolderContents.Items.Count)
                        Assert.False(frm.tsmiShowMatchedFiles.Checked Or frm.tsbtnShowMatchedFiles.Checked Or frm.tsmiShowUnmatchedAndMissingFiles.Checked Or frm.tsbtnShowUnmatchedAndMissingFiles.Checked)
    
                        ' The second click clears the search and shows the folder again.
                        frm.btnSearchForFiles.PerformClick()
                        WaitUntilIdle(frm)
                        Assert.Equal("", frm.txtFileSearch.Text)
                        ' Back in the folder, the listing has three files, the live subfolder and
                        ' the row for the missing weg.wav, five in all.
                        Assert.Equal(5, frm.lstvwFolderContents.Items.Count)
                    Finally
                        frm.Close()
                    End Try
                End Sub)
        Finally
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub FileIsDeletedAndNewFolderGetsAFreeName()
        Dim strFolder As String = MakeSourceFolder()
        ' This folder is made first, so the default name for a new folder is already taken.
        Directory.CreateDirectory(Path.Combine(strFolder, "Nieuwe map"))
        Try
            RunOnUiThread(
                Sub()
                    Dim frm = OpenExplorerOn(strFolder)
                    Try
                        frm.lstvwFolderContents.SelectedItems.Clear()
                        ' Only c_drie.wav is selected, and deleting it removes both the file and
                        ' its row while b_twee.wav stays.
                        Row(frm, "c_drie.wav").Selected = True
                        frm.tsmiFileDelete.PerformClick()
                        Assert.False(File.Exists(Path.Combine(strFolder, "c_drie.wav")))
                        Assert.Null(Row(frm, "c_drie.wav"))
                        Assert.True(File.Exists(Path.Combine(strFolder, "b_twee.wav")))
    
                        ' "Nieuwe map" exists already, so the new folder is "Nieuwe map (1)".
                        frm.lstvwFolderContents.SelectedItems.Clear()
                        frm.tsmiFolderNew.PerformClick()
                        Assert.True(Directory.Exists(Path.Combine(strFolder, "Nieuwe map (1)")))
                        Assert.NotNull(Row(frm, "Nieuwe map (1)"))
                    Finally
                        frm.Close()
                    End Try
                End Sub)
        Finally
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub SubfoldersOpenInTheTreeAndFromThePathBox()
        Dim strFolder As String = MakeSourceFolder()
        Dim strDeep As String = Path.Combine(strFolder, "live", "diep")
        ' live\diep holds one file, two levels below the source folder.
        Directory.CreateDirectory(strDeep)
        WriteWave(Path.Combine(strDeep, "diep.wav"), 0.3)
        Try
            RunOnUiThread(
                Sub()
                    Dim frm = OpenExplorerOn(strFolder)
                    Try
                        Dim ctnBronmap As TreeNode = frm.trvwFolders.SelectedNode
                        ' Expanding shows only the direct subfolder live, since diep sits below
                        ' it.
                        ctnBronmap.Expand()
                        Assert.Equal({"live"}, ctnBronmap.Nodes.Cast(Of TreeNode).Select(Function(x) x.Text).ToArray())

                        ' The folder menu allows no new folder on the top-level node, and does again on a folder.
                        Dim openFolderMenu = Sub(node As TreeNode)
                                                 frm.trvwFolders.SelectedNode = node
                                                 WaitUntilIdle(frm)
                                                 ' The Opening handler is private, so it is invoked
                                                 ' through reflection with a fresh CancelEventArgs,
                                                 ' as the menu would do on opening; it decides which
                                                 ' items are enabled for the selected node.
                                                 GetType(Frm_411).GetMethod("cmsTreeviewItem_Opening", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm.cmsTreeviewItem, New ComponentModel.CancelEventArgs})
                                             End Sub
                        ' Nodes(0) is the top-level node, and ctnBronmap.Nodes(0) is the live
                        ' folder.
                        openFolderMenu(frm.trvwFolders.Nodes(0))
                        Assert.False(frm.tsmiTrvwNewFolder.Enabled)
                        openFolderMenu(ctnBronmap.Nodes(0))
                        Assert.True(frm.tsmiTrvwNewFolder.Enabled)
    
                        ' A typed folder two levels down is loaded, selected and listed.
                        frm.txtFullPath.Text = strDeep
                        ' The private KeyUp handler is called with Enter, as if the path had been
                        ' typed and confirmed.
                        GetType(Frm_411).GetMethod("txtFullPath_KeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm.txtFullPath, New KeyEventArgs(Keys.Enter)})
                        WaitUntilIdle(frm)
                        ' The tree now selects the deep folder, loaded on the way, and the list
                        ' shows its file.
                        Assert.Equal(strDeep, frm.trvwFolders.SelectedNode.Name)
                        Assert.NotNull(Row(frm, "diep.wav"))
                    Finally
                        frm.Close()
                    End Try
                End Sub)
        Finally
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub CutFileIsMovedAndCopiedFileIsCopiedToAnotherFolder()
        Dim strFolder As String = MakeSourceFolder()
        Dim strLive As String = Path.Combine(strFolder, "live")
        Directory.CreateDirectory(strLive)
        WriteWave(Path.Combine(strLive, "een_live.wav"), 0.3)
        Try
            RunOnUiThread(
                Sub()
                    Dim frm = OpenExplorerOn(strFolder)
                    Try
                        Dim ctnBronmap As TreeNode = frm.trvwFolders.SelectedNode
                        ' The node is expanded so that ctnBronmap.Nodes(0), the live folder,
                        ' exists.
                        ctnBronmap.Expand()
    
                        ' Cut in the source folder, paste in "live" with one of its files selected.
                        frm.lstvwFolderContents.SelectedItems.Clear()
                        Row(frm, "b_twee.wav").Selected = True
                        frm.tsmiFileCut.PerformClick()
                        frm.trvwFolders.SelectedNode = ctnBronmap.Nodes(0)
                        WaitUntilIdle(frm)
                        ' A file inside live is selected, and the paste still lands in live
                        ' itself, the folder shown.
                        Row(frm, "een_live.wav").Selected = True
                        frm.tsbtnPaste.PerformClick()
                        WaitUntilIdle(frm)
                        Assert.True(File.Exists(Path.Combine(strLive, "b_twee.wav")))
                        ' Cut moves the file: it is now in live and no longer in the source
                        ' folder.
                        Assert.False(File.Exists(Path.Combine(strFolder, "b_twee.wav")))
                        Assert.NotNull(Row(frm, "b_twee.wav"))
                        ' After a cut and paste the paste button is disabled, so the same cut
                        ' cannot be pasted twice.
                        Assert.False(frm.tsbtnPaste.Enabled)
    
                        ' Copy in "live", paste in the source folder.
                        frm.lstvwFolderContents.SelectedItems.Clear()
                        Row(frm, "een_live.wav").Selected = True
                        frm.tsmiFileCopy.PerformClick()
                        frm.trvwFolders.SelectedNode = ctnBronmap
                        WaitUntilIdle(frm)
                        frm.lstvwFolderContents.SelectedItems.Clear()
                        ' Selecting a_een.wav in the source folder makes the copy land in that
                        ' folder.
                        Row(frm, "a_een.wav").Selected = True
                        frm.tsbtnPaste.PerformClick()
                        WaitUntilIdle(frm)
                        Assert.True(File.Exists(Path.Combine(strFolder, "een_live.wav")))
                        ' Copying leaves the original in live.
                        Assert.True(File.Exists(Path.Combine(strLive, "een_live.wav")))
                        Assert.NotNull(Row(frm, "een_live.wav"))
                    Finally
                        frm.Close()
                    End Try
                End Sub)
        Finally
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub PlaylistOfTwoTracksIsPlayedToItsEnd()
        ' This test uses its own temp folder and no database rows: the playlist items have TrackID
        ' 0 and only file names.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "explorer_p_" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Directory.CreateDirectory(strFolder)
        Dim strFirst As String = Path.Combine(strFolder, "een.wav")
        Dim strSecond As String = Path.Combine(strFolder, "twee.wav")
        WriteWave(strFirst, 0.3)
        WriteWave(strSecond, 0.3)
        Try
            RunOnUiThread(
                Sub()
                    Dim frm As New Frm_013
                    Try
                        frm.interface_ListPlaylistItems = New List(Of Frm_013.classPlaylistItem) From {
                            New Frm_013.classPlaylistItem With {.TrackID = 0, .FileName = strFirst},
                            New Frm_013.classPlaylistItem With {.TrackID = 0, .FileName = strSecond}}
                        frm.Show()
                        frm.StartUp(True)
                        ' After StartUp(True), the first file is playing and the list shows its
                        ' name without the extension.
                        Assert.Equal(strFirst, frm.interface_strCurrentlyPlayingAudioFileName)
                        Assert.Equal("een", frm.lstvHDATracks.Items(0).Text)
    
                        Dim sw = Stopwatch.StartNew()
                        ' Both files last 0.3 seconds, so the loop waits, for at most 10 seconds,
                        ' until the player clears the current file name; a time-out shows up as
                        ' failing asserts below.
                        Do While frm.interface_strCurrentlyPlayingAudioFileName.Length > 0 And sw.Elapsed.TotalSeconds < 10
                            Application.DoEvents()
                            Threading.Thread.Sleep(20)
                        Loop
    
                        Assert.Equal("", frm.interface_strCurrentlyPlayingAudioFileName)
                        ' Each played row is marked in its fourth column, and the status line
                        ' reports the end of the playlist.
                        Assert.Equal("Afgespeeld", frm.lstvHDATracks.Items(0).SubItems(3).Text)
                        Assert.Equal("Afgespeeld", frm.lstvHDATracks.Items(1).SubItems(3).Text)
                        Assert.Equal("Einde van de afspeellijst.", frm.lblStatus.Text)
                    Finally
                        frm.Close()
                    End Try
                End Sub)
        Finally
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub FileThatDoesNotExistIsReportedAndSkipped()
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "explorer_p_" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Directory.CreateDirectory(strFolder)
        ' weg.wav is never written, so the first playlist item does not exist.
        Dim strMissing As String = Path.Combine(strFolder, "weg.wav")
        Dim strPresent As String = Path.Combine(strFolder, "er.wav")
        WriteWave(strPresent, 0.3)
        Try
            RunOnUiThread(
                Sub()
                    Dim frm As New Frm_013
                    Try
                        frm.interface_ListPlaylistItems = New List(Of Frm_013.classPlaylistItem) From {
                            New Frm_013.classPlaylistItem With {.TrackID = 0, .FileName = strMissing},
                            New Frm_013.classPlaylistItem With {.TrackID = 0, .FileName = strPresent}}
                        frm.Show()
                        frm.StartUp(True)
    
                        ' The missing file is marked in the list and named in the status line, and
                        ' playback goes on with the next file.
                        Assert.Equal("Bestand niet gevonden", frm.lstvHDATracks.Items(0).SubItems(3).Text)
                        Assert.Contains(strMissing, frm.lblStatus.Text)
                        Assert.Equal(strPresent, frm.interface_strCurrentlyPlayingAudioFileName)
                    Finally
                        frm.Close()
                    End Try
                End Sub)
        Finally
            Directory.Delete(strFolder, True)
        End Try
    End Sub

#Region "Helpers"
    ' A PCM wave file (8 kHz, mono, 16 bit) of silence.
    Private Shared Sub WriteWave(strFile As String, dblSeconds As Double)
        ' Sound bytes are 8000 samples a second times the seconds, at 2 bytes per sample; 0.3
        ' seconds gives CInt(2400) * 2 = 4800.
        Dim intDataBytes As Integer = CInt(8000 * dblSeconds) * 2
        Using bw As New BinaryWriter(File.Create(strFile))
            ' The RIFF size counts everything after its own 8 bytes: WAVE (4), the fmt chunk (8 +
            ' 16) and the data header (8), 36 in all, plus the data, so 4836 for 0.3 seconds.
            bw.Write(System.Text.Encoding.ASCII.GetBytes("RIFF")) : bw.Write(36 + intDataBytes)
            ' The fmt chunk is 16 bytes long, with format 1 (PCM) and 1 channel.
            bw.Write(System.Text.Encoding.ASCII.GetBytes("WAVEfmt ")) : bw.Write(16) : bw.Write(CShort(1)) : bw.Write(CShort(1))
            ' 8000 samples per second, 16000 bytes per second (8000 × 2), 2 bytes per sample
            ' frame, 16 bits per sample.
            bw.Write(8000) : bw.Write(16000) : bw.Write(CShort(2)) : bw.Write(CShort(16))
            bw.Write(System.Text.Encoding.ASCII.GetBytes("data")) : bw.Write(intDataBytes)
            ' A new byte array is all zeros, which in 16-bit PCM is silence.
            bw.Write(New Byte(intDataBytes - 1) {})
        End Using
    End Sub

    ' Mono posts every WindowsFormsSynchronizationContext message (a BackgroundWorker's completion)
    ' to one control made on the first thread that used it; on a later test thread the explorer's
    ' workers would never complete. The control is replaced by one of this thread (Mono only).
    Private Shared Sub PostToThisThread()
        ' GetField returns Nothing where this private static field does not exist, and then
        ' nothing is changed.
        Dim fiInvokeControl = GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        If fiInvokeControl IsNot Nothing Then
            Dim ctlThread As New Control
            ' CreateControl gives the control its handle on the calling thread, so messages posted
            ' to it run in that thread's message loop.
            ctlThread.CreateControl()
            fiInvokeControl.SetValue(Nothing, ctlThread)
        End If
    End Sub

    ''' <summary>
    ''' Runs the body on a new STA thread, as Windows Forms needs, and waits for it with Join.
    ''' </summary>
    Private Shared Sub RunOnUiThread(body As Action)
        Dim exError As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                Try
                    ' PostToThisThread runs first, so background workers started by the body
                    ' complete on this thread.
                    PostToThisThread()
                    body()
                Catch ex As Exception
                    ' An exception in the body is caught here, because one left on this thread
                    ' would not reach the test through Join.
                    exError = ex
                End Try
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        ' Thrown again on the test thread, with the original as inner exception so its stack trace
        ' is kept.
        If exError IsNot Nothing Then Throw New Exception(exError.Message, exError)
    End Sub
#End Region

End Class
