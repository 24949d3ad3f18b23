Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

' The settings window (Frm_804) on the local MariaDB and the Discogs connection against the Discogs
' stand-in (stubs/discogs), started on a free local port for these tests.

''' <summary>A new music database and a running Discogs stand-in, both removed afterwards.</summary>
Public Class SettingsTestFixture
    Implements IDisposable
    ''' <summary>
    ''' Each fixture gets its own database name: the prefix plus the first 10 hex digits of a GUID
    ''' without hyphens, 21 characters in all, so separate runs on one server do not collide.
    ''' </summary>
    Public ReadOnly Name As String = "settings_t_" & Guid.NewGuid.ToString("N").Substring(0, 10)
    ''' <summary>
    ''' Holds whether the database was created; the test class constructor asserts it, so every test
    ''' stops at once when creation failed.
    ''' </summary>
    Public ReadOnly Created As Boolean
    Public ReadOnly BaseUrl As String
    Private ReadOnly prcServer As Process

    Public Sub New()
        ' The database is built with the program's own creation routine over the admin connection;
        ' the progress bar is never shown and is only there because the routine takes one.
        Created = mod_Database.DoCreateMySQLDatabase(Name, New ProgressBar With {.Minimum = 0, .Maximum = 39}, DatabaseTestServer.AdminConnection())

        ' Starts in the test output folder and climbs one parent at a time until a folder holds
        ' stubs/discogs.
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(strDir, "stubs", "discogs"))
            ' The trailing separator is trimmed first, because GetDirectoryName of a path ending
            ' in a separator gives the same folder back and the loop would not climb.
            strDir = IO.Path.GetDirectoryName(strDir.TrimEnd(IO.Path.DirectorySeparatorChar))
        Loop
        Dim strProject As String = IO.Path.Combine(strDir, "stubs", "discogs")
        Dim strExe As String = IO.Path.Combine(strProject, "bin", "Debug", "net48", "DiscogsServer.exe")
        ' The server is built only when its executable is missing, and WaitForExit makes sure the
        ' build has ended before the executable is started below.
        If Not IO.File.Exists(strExe) Then Process.Start("dotnet", "build """ & IO.Path.Combine(strProject, "DiscogsServer.vbproj") & """ -nologo -v q").WaitForExit()

        ' Port 0 makes the operating system pick a free loopback port; the port is read and the
        ' listener is stopped so that the server process can bind that port itself.
        Dim tl As New TcpListener(IPAddress.Loopback, 0)
        tl.Start()
        Dim intPort As Integer = CType(tl.LocalEndpoint, IPEndPoint).Port
        tl.Stop()
        BaseUrl = "http://127.0.0.1:" & intPort
        ' Standard output is redirected so that the next line can read from it.
        prcServer = Process.Start(New ProcessStartInfo("mono", """" & strExe & """ " & intPort) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Blocks until the server writes its first output line, so the fixture does not return,
        ' and no test calls the server, before that line appears.
        prcServer.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill is called only while the process still runs, so a server that has already stopped
        ' does not make Dispose fail.
        If Not prcServer.HasExited Then prcServer.Kill()
        ' The program's global connection is closed before the database is dropped through a
        ' separate admin connection.
        If _MySQL_DatabaseVerbinding IsNot Nothing Then _MySQL_DatabaseVerbinding.Close()
        mod_Database.DropHostedMySQLDatabase(Name, DatabaseTestServer.AdminConnection())
    End Sub
End Class

''' <summary>
''' xUnit creates one SettingsTestFixture for all tests of this class and passes it to the
''' constructor of each test instance.
''' </summary>
Public Class SettingsTests
    Implements IClassFixture(Of SettingsTestFixture)

    Private ReadOnly fx As SettingsTestFixture

    ''' <summary>
    ''' Runs before every test: it opens the fixture's database as the program's current one and
    ''' resets the global Discogs and gallery flags, so no test depends on what an earlier test left
    ''' behind.
    ''' </summary>
    Public Sub New(fixture As SettingsTestFixture)
        fx = fixture
        Assert.True(fx.Created)
        DatabaseTestServer.OpenAsCurrent(fx.Name)
        ' The variable points the program at the replacement; the setting keeps the real address.
        Global.MuziekDatabase.My.MySettings.Default.discogs_api_url = "https://api.discogs.com"
        ' The program is pointed at the local server's port through this variable, while the saved
        ' setting keeps the real address.
        Environment.SetEnvironmentVariable("MUZIEKDATABASE_DISCOGS_API_URL", fx.BaseUrl)
        blGlobalDiscogsAuthorizedForAccount = False
        blGlobalMDV_Gallery_IsShown_Birthday = False : blGlobalMDV_Gallery_IsShown_Deceased = False : blGlobalMDV_Gallery_IsShown_QuickSearch = False
        blGlobalMDV_Gallery_IsShown_Artist = False : blGlobalMDV_Gallery_IsShown_Album = False
    End Sub

    ' Runs body on an STA thread; every modal dialog (message box) that opens meanwhile is closed,
    ' and the number of them comes back.
    Private Shared Function RunWithDialogsClosed(body As Action) As Integer
        ' Only the timer below changes this counter, and its ticks run on the same thread as the
        ' body.
        Dim intDialogs As Integer = 0
        Dim exError As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                ' A Windows Forms timer ticks through the message loop of this thread, which keeps
                ' running while a modal dialog is open, so every 200 ms any open modal dialog is
                ' found and closed.
                Dim tmrCloser As New Timer With {.Interval = 200}
                AddHandler tmrCloser.Tick,
                    Sub()
                        ' OpenForms is copied with ToList, because closing a form changes the
                        ' collection during the loop.
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                            ' In a one-line If both statements after Then depend on the condition,
                            ' so only modal forms are counted and closed.
                            If f.Modal Then intDialogs += 1 : f.Close()
                        Next
                    End Sub
                tmrCloser.Start()
                Try
                    ' An exception on this thread would not reach the test runner, so it is kept
                    ' and thrown again after Join.
                    body()
                Catch ex As Exception
                    exError = ex
                End Try
                tmrCloser.Stop()
            End Sub)
        ' Windows Forms controls and dialogs need a single-threaded apartment.
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        ' The rethrown exception keeps the original one as its inner exception.
        If exError IsNot Nothing Then Throw New Exception(exError.Message, exError)
        Return intDialogs
    End Function

    ' The authorisation as the Discogs tab does it: request a code, approve on the stand-in's page,
    ' enter the code, check it.
    Private Function Authorise(frm As Frm_804) As String
        ' The Discogs tab is selected before its buttons are clicked.
        frm.TabControl1.SelectedTab = frm.tpgDiscogs
        frm.btnDiscogsGetCode.PerformClick()
        ' Clicking for a code fills the form's private field dradNewAccount, which is read through
        ' reflection to get the approval page URL.
        Dim drad = CType(GetType(Frm_804).GetField("dradNewAccount", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), class_DiscogsRequestAccountData)
        ' The URL must start with the fixture's base URL, which shows that the program used the
        ' environment variable and not the saved setting.
        Assert.StartsWith(fx.BaseUrl & "/oauth/authorize?oauth_token=", drad.strGetPinCodeURL)
        Dim strPage As String = New WebClient().DownloadString(drad.strGetPinCodeURL)
        ' Takes the digits between `code">` and the next `<` on the approval page; when nothing
        ' matches, the code box gets an empty string.
        frm.txtDiscogsCode.Text = Text.RegularExpressions.Regex.Match(strPage, "code"">(\d+)<").Groups(1).Value
        frm.btnDiscogsCheckCode.PerformClick()
        ' The identity label is read after the check, so the caller sees what the form shows.
        Return frm.lblDiscogsIdentity.Text
    End Function

    <Fact>
    Public Sub SettingsSavedInTheWindowComeBackAtTheNextLoad()
        RunWithDialogsClosed(
            Sub()
                Using frm As New Frm_804
                    frm.Show()
                    frm.cbFontColor.Text = "Red"
                    frm.cbFontSize.Text = "14"
                    frm.rbSearchMethodGoogleLike.Checked = True
                    frm.cbDiscogsDownloadImages.SelectedIndex = 2
                    frm.cbTrackNotation.SelectedIndex = 3
                    frm.cbModifyMultipleTracks_ARTIEST.Text = "Vervangen"
                    frm.chkConfirmOnClosingApp.Checked = True
                    frm.chkConcatArtistTitleVersionAlbum.Checked = True
                    frm.chkTrack4.Checked = True
                    ' The doubled quote is one quote character, so the saved label is 12" versie,
                    ' which checks that a quote survives saving and loading.
                    frm.txtLabelTrack4.Text = "12"" versie"
                    ' Saving closes and disposes the window, which the next assertion checks.
                    frm.btnOpslaan.PerformClick()
                    Assert.True(frm.IsDisposed)
                End Using

                ' The globals are blanked before subParameterLoadFromConfigTable runs, so the
                ' values the second window shows can only come from the config table.
                strGlobalTxtEditor_FontColor = "" : strGlobalTxtEditor_FontSize = "" : blGlobalUseGoogleLikeSearch = False
                intGlobalDiscogsDownloadImages = 0 : intGlobalTrackNotation_Value = 0 : strGlobalModifyMultipleTracks_ARTIEST = "" : blGlobalConfirmOnClosingApp = False : blGlobalConcatArtistTitleVersionAlbum = False
                subParameterLoadFromConfigTable()

                Using frm As New Frm_804
                    frm.Show()
                    Assert.Equal("Red", frm.cbFontColor.Text)
                    Assert.Equal("14", frm.cbFontSize.Text)
                    Assert.True(frm.rbSearchMethodGoogleLike.Checked)
                    Assert.Equal(2, frm.cbDiscogsDownloadImages.SelectedIndex)
                    Assert.Equal(3, frm.cbTrackNotation.SelectedIndex)
                    Assert.Equal("Vervangen", frm.cbModifyMultipleTracks_ARTIEST.Text)
                    Assert.True(frm.chkConfirmOnClosingApp.Checked)
                    Assert.True(frm.chkConcatArtistTitleVersionAlbum.Checked)
                    Assert.Equal("12"" versie", frm.txtLabelTrack4.Text)
                    frm.Close()
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub FolderThatDoesNotExistIsRefusedAndAnExistingOneIsTaken()
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "settings_t_backups")
        IO.Directory.CreateDirectory(strFolder)
        ' The global is cleared first, so the next checks show exactly when the window sets it.
        strGlobalBackUp_Location = ""
        Dim intDialogs As Integer = RunWithDialogsClosed(
            Sub()
                Using frm As New Frm_804
                    frm.Show()
                    frm.txtBackups.Text = IO.Path.Combine(strFolder, "bestaat-niet")
                    ' A folder that does not exist fails validation and leaves the global empty.
                    Assert.False(frm.ValidateChildren())
                    Assert.Equal("", strGlobalBackUp_Location)

                    frm.txtBackups.Text = strFolder
                    Assert.True(frm.ValidateChildren())
                    frm.Close()
                End Using
            End Sub)
        ' At least one modal dialog must have been closed, namely the one shown when the missing
        ' folder was refused.
        Assert.True(intDialogs >= 1)
        ' The stored location is the folder in the form ReturnUniformPad gives it.
        Assert.Equal(ReturnUniformPad(strFolder), strGlobalBackUp_Location)
    End Sub

    <Fact>
    Public Sub AuthorisationAgainstTheReplacementGivesTheIdentity()
        RunWithDialogsClosed(
            Sub()
                Using frm As New Frm_804
                    frm.Show()
                    ' The local server answers the approval with the identity muziekfan.
                    Assert.Equal("muziekfan", Authorise(frm))
                    Assert.True(frm.pnlDiscogsIdentity.Visible)
                    Assert.True(blGlobalDiscogsAuthorizedForAccount)
                    Assert.Equal("muziekfan", Global.MuziekDatabase.My.MySettings.Default.discogs_account_username)
                    Assert.Equal(strDiscogsUserToken, Global.MuziekDatabase.My.MySettings.Default.discogs_account_token)
                    ' The saved API address stays the real one even though the calls went to the
                    ' local server.
                    Assert.Equal("https://api.discogs.com", Global.MuziekDatabase.My.MySettings.Default.discogs_api_url)

                    frm.btnDiscogsCheckAuthorization.PerformClick()
                    Assert.Equal("muziekfan", frm.lblDiscogsIdentity.Text)
                    ' A wrong secret makes the identity request give an empty string.
                    Assert.Equal("", funcDiscogsGetIdentity(strConsumerSecret, strDiscogsUserToken, "wrong-secret"))
                    frm.Close()
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ReleaseFoundIsAddedToWantlistAndCollectionAndBothListsChange()
        RunWithDialogsClosed(
            Sub()
                Using frm As New Frm_804
                    frm.Show()
                    Assert.Equal("muziekfan", Authorise(frm))
                    frm.Close()
                End Using

                ' The search for this artist and title must give exactly one item, whose id is
                ' used below.
                Dim found = funcDiscogsGetReleases("Anna Jansen", "Alleen", "", "", 1)
                Assert.Equal(1, found.PaginationInfo.items)
                Dim intRelease As Integer = found.ListOfItems(0).id
                Assert.Equal("Anna Jansen", found.ListOfItems(0).strAlbumArtist)

                Using frm501 As New Frm_501
                    frm501.Show()
                    ' The list counts are taken before the additions, so the later checks need
                    ' exactly one new row in each list.
                    Dim intWanted As Integer = frm501.lstvWantlist.Items.Count
                    Dim intCollected As Integer = frm501.lstvCollection.Items.Count

                    ' As the album window does it: POST (edit) fails for a release not yet wanted, PUT adds it.
                    Assert.False(funcDiscogsWantedListAddOrRemove(intRelease, strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, "POST"))
                    Assert.True(funcDiscogsWantedListAddOrRemove(intRelease, strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, "PUT"))
                    ' Adds the release to the collection with a last argument of 1; an error
                    ' number of 0 (a Short) means the add succeeded.
                    Dim dcd = funcDiscogsCollectionAddRelease(intRelease, strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, 1)
                    Assert.Equal(0S, dcd.intErrorNumber)

                    ' Refresh reloads both lists from the server.
                    frm501.btnRefresh.PerformClick()
                    Assert.Equal(intWanted + 1, frm501.lstvWantlist.Items.Count)
                    Assert.Equal(intCollected + 1, frm501.lstvCollection.Items.Count)
                    ' Sub-item 1 holds the title and sub-item 3 the folder name.
                    Assert.Contains(frm501.lstvCollection.Items.Cast(Of ListViewItem), Function(i) i.SubItems(1).Text = "Alleen" AndAlso i.SubItems(3).Text = "Uncategorized")
                    frm501.Close()
                End Using

                ' The album window links its album to the release it adds to the collection.
                For Each strSQL As String In {"INSERT INTO TBL_101 (ARTIEST_ID, ARTIEST) VALUES (61, 'Anna Jansen')", "INSERT INTO TBL_501 (ARTIEST_ID, PERSOON) VALUES (61, 1)",
                                              "INSERT INTO TBL_102 (TITEL_ID, TITEL) VALUES (61, 'Alleen')", "INSERT INTO TBL_104 (GENRE_ID, GENRE) VALUES (61, 'Pop')",
                                              "INSERT INTO TBL_502 (ALBUM_ID, ARTIEST_ID, TITEL_ID, GENRE_ID) VALUES (61, 61, 61, 61)"}
                    ' Artist, person link, title, genre and album all get id 61, so album 61
                    ' points to the artist, title and genre rows inserted just before it.
                    DoRunSQL(strSQL, pub_DB_Server_Type)
                Next
                ' interface_intAlbumID ties the album window to album 61 inserted above.
                Using frm243 As New Frm_243 With {.interface_intAlbumID = 61}
                    frm243.Show()
                    frm243.TabControl1.SelectedTab = frm243.tpgDiscogs
                    frm243.txtDiscogsReleaseCode.Text = CStr(intRelease)
                    frm243.rbDiscogsAddToCollection.Checked = True
                    frm243.btnDiscogsAddToWantedListOrCollection.PerformClick()
                End Using
                ' Two look-ups: the album's DISCOGS_ID from TBL_502, then RELEASE_CODE of that row
                ' in TBL_035, which must equal the release added.
                Assert.Equal(CStr(intRelease), CStr(DoLookUp("RELEASE_CODE", "TBL_035", "DISCOGS_ID = " & CStr(DoLookUp("DISCOGS_ID", "TBL_502", "ALBUM_ID = 61")))))
            End Sub)
    End Sub

    ' The link table TBL_035: an instance no album holds is free (-1), the album's own link gives its
    ' row, another album's link gives 0; a DELETE answers -1.
    <Fact>
    Public Sub CollectionInstanceBelongsToOneAlbumInTheLinkTable()
        ' CREATE returns the id of the new link row, which must be positive.
        Dim intRow As Integer = funcSynchronizeWithDiscogs(0, 31, 402, 2, 9001, True, False, "CREATE", Nothing)
        Assert.True(intRow > 0)
        ' With (31, 402, 9001) the check returns that row; with 32 instead of 31 it returns 0;
        ' with 32 and 9555 it returns -1.
        Assert.Equal(intRow, funcDiscogsReleaseCollectionCheck(31, 402, 9001))
        Assert.Equal(0, funcDiscogsReleaseCollectionCheck(32, 402, 9001))
        Assert.Equal(-1, funcDiscogsReleaseCollectionCheck(32, 402, 9555))
        ' UPDATE with 3 in place of 2 returns the same row id, and FOLDER_ID becomes 3.
        Assert.Equal(intRow, funcSynchronizeWithDiscogs(0, 31, 402, 3, 9001, True, False, "UPDATE", Nothing))
        Assert.Equal(3, CInt(DoLookUp("FOLDER_ID", "TBL_035", "ID = " & intRow)))
        ' DELETE returns -1 even when 0 and False are passed, and afterwards the first album's
        ' check gives -1.
        Assert.Equal(-1, funcSynchronizeWithDiscogs(0, 0, 402, 3, 9001, False, False, "DELETE", Nothing))
        Assert.Equal(-1, funcDiscogsReleaseCollectionCheck(31, 402, 9001))
    End Sub

End Class
