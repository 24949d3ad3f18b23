Imports MuziekDatabase
Imports MySql.Data.MySqlClient

' The start of the program: what its main window and its trial rest on.
Public Class StartTests

    Private Const DbHost As String = "localhost"
    Private Const DbAdmin As String = "md_app_admin"
    Private Const DbAdminPassword As String = "YOUR_MYSQL_ADMIN_PASSWORD"

    <Fact>
    Public Sub FirstRunStartsInTrialFromTheSentinelDate()
        Dim s = Global.MuziekDatabase.My.MySettings.Default
        Assert.Equal("Unknown", s.acc_status)
        Assert.Equal(#11/1/2008#, s.app_installation_date)
        Assert.True(s.app_first_run)
    End Sub

    ' The first start saves its settings (app_first_run); the next start must still find the
    ' defaults it did not change, such as the sentinel installation date and the trial state.
    <Fact>
    Public Sub FirstSaveKeepsTheDefaultsForTheNextStart()
        Dim s = Global.MuziekDatabase.My.MySettings.Default
        Try
            ' A fresh installation: the settings file that this save writes is removed again.
            s.Save()
            Dim fiUserConfig As IO.FileInfo = New IO.DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)).GetFiles("user.config", IO.SearchOption.AllDirectories).
                Where(Function(fi) IO.File.ReadAllText(fi.FullName).Contains("MuziekDatabase.My.MySettings")).OrderByDescending(Function(fi) fi.LastWriteTimeUtc).First()
            fiUserConfig.Delete()
            s.Reload()
            s.app_first_run = False
            s.Save()
            s.Reload()
            Assert.False(s.app_first_run)
            Assert.Equal(#11/1/2008#, s.app_installation_date)
            Assert.Equal("Unknown", s.acc_status)
        Finally
            s.Reset()
        End Try
    End Sub

    ' The start connects the main window to the MySQL database of the settings; the next start
    ' reopens the same database.
    <Fact>
    Public Sub StartConnectsToNewMySQLDatabaseAndSecondStartReopensIt()
        Dim strDb As String = "start_t_connect_" & UniqueSuffix()
        RunOnUiThread(
            Sub()
                Try
                    CreateDatabase(strDb)
                    PrepareSettings(strDb, Now.Date)

                    Dim frm = StartMainWindow()
                    Assert.False(frm.IsDisposed)
                    Assert.True(blConnectStatus)
                    Assert.Equal("Database: " & strDb, frm.tsslDatabaseName.Text)
                    Assert.True(frm.tsmiMenuInvoer.Enabled)
                    CloseMainWindow(frm)
                    Assert.Equal(ConnectionState.Closed, pub_MySQL_DatabaseVerbinding.State)

                    Dim frmSecond = StartMainWindow()
                    Assert.False(frmSecond.IsDisposed)
                    Assert.True(blConnectStatus)
                    Assert.Equal(strDb, pub_DB_DatabaseName)
                    Assert.Equal("Database type: MySQL Server", frmSecond.tsslDatabaseType.Text)
                    CloseMainWindow(frmSecond)
                Finally
                    DropDatabase(strDb)
                    Global.MuziekDatabase.My.MySettings.Default.Reset()
                End Try
            End Sub)
    End Sub

    ' An account that is requested but not activated keeps the 30-day trial: after it the start
    ' demands the activation (Frm_998) and closes the application when it is not done.
    <Fact>
    Public Sub RequestedAccountAfterTrialClosesTheApplication()
        Const strUser As String = "start.test@example.org"
        Dim strAccountID As String = Guid.NewGuid().ToString()
        RunOnUiThread(
            Sub()
                Try
                    Using cn As New MySqlConnection(AdminConnectionString("DB_MD_MGMT"))
                        cn.Open()
                        Dim cmd As New MySqlCommand("INSERT INTO TBL_ACCOUNTS (ACCOUNT_ID, USER_NAME, USER_PASSWORD_HASH, REQUEST_PROCESSED, VERIFICATION_KEY_MAILED) VALUES (@ID, @User, '*STARTTEST', TRUE, TRUE)", cn)
                        cmd.Parameters.AddWithValue("@ID", strAccountID)
                        cmd.Parameters.AddWithValue("@User", strUser)
                        cmd.ExecuteNonQuery()
                    End Using
                    PrepareSettings("", Now.Date.AddDays(-31))
                    Dim s = Global.MuziekDatabase.My.MySettings.Default
                    s.db_server_type = ""
                    s.acc_username = strUser
                    s.acc_password_hash = "*STARTTEST"
                    s.acc_status = "Requested"
                    s.account_id = strAccountID
                    s.Save()

                    Dim frm = StartMainWindow()
                    Assert.True(frm.IsDisposed)
                    Assert.Equal("Requested", s.acc_status)
                Finally
                    Using cn As New MySqlConnection(AdminConnectionString("DB_MD_MGMT"))
                        cn.Open()
                        Dim cmd As New MySqlCommand("DELETE FROM TBL_ACCOUNTS WHERE ACCOUNT_ID = @ID", cn)
                        cmd.Parameters.AddWithValue("@ID", strAccountID)
                        cmd.ExecuteNonQuery()
                    End Using
                    Global.MuziekDatabase.My.MySettings.Default.Reset()
                End Try
            End Sub)
    End Sub

    ' A database of version 44 is upgraded to 45 by Frm_011 when the start opens it.
    <Fact>
    Public Sub StartUpgradesOlderDatabaseTo45()
        Dim strDb As String = "start_t_upgrade_" & UniqueSuffix()
        RunOnUiThread(
            Sub()
                Try
                    CreateDatabase(strDb)
                    Using cn As New MySqlConnection(AdminConnectionString(strDb))
                        cn.Open()
                        For Each strSQL As String In {"ALTER TABLE TBL_502 ADD COLUMN UITVOERING VARCHAR(50) NULL",
                                                      "ALTER TABLE TBL_503 ADD COLUMN UITVOERING VARCHAR(50) NULL",
                                                      "UPDATE TBL_018 SET ITEM_VALUE = '44' WHERE ITEM = 'DB_VERSION'"}
                            Call New MySqlCommand(strSQL, cn).ExecuteNonQuery()
                        Next
                    End Using
                    PrepareSettings(strDb, Now.Date)

                    Dim frm = StartMainWindow()
                    Assert.True(blConnectStatus)
                    CloseMainWindow(frm)

                    Using cn As New MySqlConnection(AdminConnectionString(strDb))
                        cn.Open()
                        Assert.Equal("45", CStr(New MySqlCommand("SELECT ITEM_VALUE FROM TBL_018 WHERE ITEM = 'DB_VERSION'", cn).ExecuteScalar()))
                        Assert.Equal(0L, CLng(New MySqlCommand("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = '" & strDb & "' AND TABLE_NAME = 'TBL_502' AND COLUMN_NAME = 'UITVOERING'", cn).ExecuteScalar()))
                    End Using
                Finally
                    DropDatabase(strDb)
                    Global.MuziekDatabase.My.MySettings.Default.Reset()
                End Try
            End Sub)
    End Sub

#Region "Helpers"
    ' Runs of the tests on one server do not share databases.
    Private Shared Function UniqueSuffix() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    Private Shared Function AdminConnectionString(strDb As String) As String
        Return "Server=" & DbHost & ";Port=3306;Database=" & strDb & ";Uid=" & DbAdmin & ";Pwd=" & DbAdminPassword & ";Pooling=false;"
    End Function

    Private Shared Sub CreateDatabase(strDb As String)
        DropDatabase(strDb)
        Dim cn As New MySqlConnection(AdminConnectionString("mysql"))
        Assert.True(mod_Database.DoCreateMySQLDatabase(strDb, New ProgressBar With {.Maximum = 100}, cn))
    End Sub

    Private Shared Sub DropDatabase(strDb As String)
        Using cn As New MySqlConnection(AdminConnectionString("mysql"))
            cn.Open()
            Call New MySqlCommand("DROP DATABASE IF EXISTS `" & strDb & "`", cn).ExecuteNonQuery()
        End Using
    End Sub

    ' Settings of an installation in its trial (no account) with the given database.
    Private Shared Sub PrepareSettings(strDb As String, dtInstalled As Date)
        Dim s = Global.MuziekDatabase.My.MySettings.Default
        s.Reset()
        s.app_first_run = False
        s.app_installation_date = dtInstalled
        s.db_server_type = "MySQL"
        s.db_host = DbHost
        s.db_port = "3306"
        s.db_databasename = strDb
        s.db_user = DbAdmin
        s.db_password = DbAdminPassword
        s.Save()

        ' No outside time server and no session logging (with its geolocation look-up) in tests.
        blGlobalSkipInternetTime = True
        blCommandLineArgumentSkipAppLogging = True
        _blConnectStatus = False
        blUpgrading = False
    End Sub

    ' Shows the main window (the default instance, as the program's start does) and waits until
    ' its start sequence is done; every dialog that the start shows is closed as soon as it opens.
    Private Shared Function StartMainWindow() As Frm_000
        Dim tmrCloser As New Timer With {.Interval = 250}
        AddHandler tmrCloser.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    ' The upgrade dialog is closed only once its upgrade has begun (Frm_011_Shown).
                    If TypeOf f Is Frm_011 AndAlso CType(f, Frm_011).lstStatus.Items.Count = 0 Then Continue For
                    If f.Modal Then f.Close()
                Next
            End Sub
        tmrCloser.Start()

        Dim frm As Frm_000 = Global.MuziekDatabase.My.MyProject.Forms.Frm_000
        frm.Show()
        Dim sw = System.Diagnostics.Stopwatch.StartNew()
        Do While Not frm.IsDisposed AndAlso Not frm.tmrAppUptime.Enabled AndAlso sw.Elapsed.TotalSeconds < 120
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        tmrCloser.Stop()
        tmrCloser.Dispose()
        Return frm
    End Function

    Private Shared Sub CloseMainWindow(frm As Frm_000)
        blGlobalConfirmOnClosingApp = False
        frm.Close()
    End Sub

    ' Logging on in the setup wizard with an account the accounts server does not know says that
    ' logging on failed.
    <Fact>
    Public Sub UnknownAccountIsToldThatLoggingOnFailed()
        RunOnUiThread(
            Sub()
                Using frm As New Frm_002, answers As New MessageBoxAnswerer
                    frm.Show()
                    frm.txtExistingAccountUserName.Text = "onbekend@example.org"
                    frm.txtExistingAccountPassword.Text = "Fout12345"
                    GetType(Frm_002).GetMethod("btn_4_LogOn_Aanmelden_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {frm, EventArgs.Empty})
                    Assert.Contains(answers.Texts, Function(t) t.Contains("Aanmelden is mislukt"))
                End Using
            End Sub)
    End Sub

    Private Shared Sub RunOnUiThread(body As Action)
        Dim exError As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                Try
                    body()
                Catch ex As Exception
                    exError = ex
                End Try
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        If exError IsNot Nothing Then Throw New Exception(exError.Message, exError)
    End Sub
#End Region

End Class
