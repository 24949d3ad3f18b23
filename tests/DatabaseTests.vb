Imports MySql.Data.MySqlClient
Imports MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

' The database core on the local MariaDB: a new music database, rows written and read back through
' the program's connection globals, settings in TBL_018, a lost connection, MySQL users and the
' session log on the accounts server stand-in.
Friend Module DatabaseTestServer
    Friend Const Host As String = "127.0.0.1"
    Friend Const Port As String = "3306"
    Friend Const AdminUser As String = "md_app_admin"
    Friend Const AdminPassword As String = "YOUR_MYSQL_ADMIN_PASSWORD"

    ''' <summary>
    ''' Returns a new, unopened connection to the server's mysql system database on each call; with
    ''' Pooling=false a Close ends the server session instead of handing it back to a pool, so no
    ''' session of one test is reused by the next.
    ''' </summary>
    Friend Function AdminConnection() As MySqlConnection
        Return New MySqlConnection("Database=mysql;Data Source=" & Host & ";User Id=" & AdminUser & ";Password=" & AdminPassword & ";Port=" & Port & ";Pooling=false;")
    End Function

    ''' <summary>Makes database strName the program's current MySQL database.</summary>
    Friend Sub OpenAsCurrent(strName As String)
        ' The connection is opened and asserted first, so an unreachable server stops the test
        ' here. Only then are the server type and database name set; the tests pass
        ' pub_DB_Server_Type to DoRunSQL and DoCount, so it must hold "MySQL" before their first
        ' query.
        Assert.True(mod_Database.funcOpenConnectionWithDatabase("MySQL", "", Host, Port, strName, AdminUser, AdminPassword, "", Nothing))
        pub_DB_Server_Type = "MySQL"
        pub_DB_DatabaseName = strName
        _blConnectStatus = True
    End Sub

    ''' <summary>
    ''' Reads one value through its own admin connection rather than the program's, so tests see
    ''' what is really stored, not what the program's read helpers return. ExecuteScalar gives the
    ''' first column of the first row, DBNull for a SQL NULL and Nothing when no row comes back, so
    ''' statements such as a DELETE can be run through it too.
    ''' </summary>
    Friend Function Scalar(strName As String, strSQL As String) As Object
        Using cn = AdminConnection()
            cn.Open()
            cn.ChangeDatabase(strName)
            Return New MySqlCommand(strSQL, cn).ExecuteScalar()
        End Using
    End Function
End Module

''' <summary>One new version-45 database for the tests of a class, dropped afterwards.</summary>
Public Class NewMusicDatabase
    Implements IDisposable
    ''' <summary>
    ''' Format "N" gives 32 hex digits without hyphens; the first 10 follow the prefix, so each
    ''' fixture, and each run, gets a database of its own.
    ''' </summary>
    Public ReadOnly Name As String = "dbcore_t_" & Guid.NewGuid.ToString("N").Substring(0, 10)
    Public ReadOnly Created As Boolean

    Public Sub New()
        ' The creation routine reports progress to a bar, and this one is never shown. A failure
        ' is kept in Created rather than thrown; the test constructor asserts it, so every test of
        ' the class reports it.
        Dim pgb As New ProgressBar With {.Minimum = 0, .Maximum = 39}
        Created = mod_Database.DoCreateMySQLDatabase(Name, pgb, DatabaseTestServer.AdminConnection())
    End Sub

    ''' <summary>
    ''' The program's own connection is closed first, ending its session on this database, and a
    ''' fresh admin connection then drops the database.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If _MySQL_DatabaseVerbinding IsNot Nothing Then _MySQL_DatabaseVerbinding.Close()
        mod_Database.DropHostedMySQLDatabase(Name, DatabaseTestServer.AdminConnection())
    End Sub
End Class

''' <summary>
''' xUnit builds one NewMusicDatabase for the whole class and disposes it after the last test, but
''' makes a new DatabaseTests for each test. All tests therefore share one database and its rows,
''' while this constructor runs before every test.
''' </summary>
Public Class DatabaseTests
    Implements IClassFixture(Of NewMusicDatabase)

    Private ReadOnly db As NewMusicDatabase

    Public Sub New(fixture As NewMusicDatabase)
        db = fixture
        Assert.True(db.Created)
        ' Reopening before every test gives each one a working program connection, even after
        ' LostConnectionIsReportedThroughTheReturnCodes has closed it.
        DatabaseTestServer.OpenAsCurrent(db.Name)
    End Sub

    <Fact>
    Public Sub NewDatabaseIsAMusicDatabaseOfVersion45()
        ' The fresh database must pass the version and format checks, report version 45 and hold
        ' the seed row of TBL_026. DoCheckDatabaseName answers False for a name that already
        ' exists on the server.
        Assert.True(mod_Database.DoCheckMySQLServerVersion(pub_MySQL_DatabaseVerbinding, False))
        Assert.True(mod_Database.Check_DB_Format("MySQL"))
        Assert.Equal(CShort(45), Get_DB_Version("MySQL"))
        Assert.Equal("Zang", Scalar(db.Name, "SELECT ROL FROM TBL_026 WHERE ROL_ID = 1"))
        Assert.False(mod_Database.DoCheckDatabaseName("MySQL", db.Name, DatabaseTestServer.AdminConnection()))
    End Sub

    <Fact>
    Public Sub RowsWithQuoteBackslashAndEmptyValueComeBackAsWritten()
        ' TBL_101 is shared with the other tests of the class, so it is emptied first; on an empty
        ' table GetMax gives 0.
        DoRunSQL("DELETE TBL_101.* FROM TBL_101", pub_DB_Server_Type)
        Assert.Equal(0, GetMax("ARTIEST_ID", "TBL_101"))

        ' The SQL literal is double-quoted with its inner quotes doubled, so the stored text is
        ' The "Band". Each insert reports one affected row.
        Assert.Equal(1, DoRunSQL("INSERT INTO TBL_101 ( ARTIEST_ID, ARTIEST, IS_ALIAS, ALIAS_ARTIEST_ID ) VALUES ( 1, ""The """"Band"""""", FALSE, 0 )", pub_DB_Server_Type))
        Assert.Equal(1, DoRunSQL("INSERT INTO TBL_101 ( ARTIEST_ID, ARTIEST, IS_ALIAS, ALIAS_ARTIEST_ID ) VALUES ( 2, ""AC\DC"", TRUE, 1 )", pub_DB_Server_Type))
        ' Row 3 holds an empty artist and a NULL alias ID, so the two can be told apart when they
        ' are read back.
        Assert.Equal(1, DoRunSQL("INSERT INTO TBL_101 ( ARTIEST_ID, ARTIEST, IS_ALIAS, ALIAS_ARTIEST_ID ) VALUES ( 3, """", FALSE, NULL )", pub_DB_Server_Type))

        Assert.Equal("The ""Band""", DoLookUp("ARTIEST", "TBL_101", "ARTIEST_ID = 1"))
        Assert.Equal("AC\DC", DoLookUp("ARTIEST", "TBL_101", "ARTIEST_ID = 2"))
        ' This read goes through the separate admin connection, so the backslash is checked as
        ' stored, not only as the program's lookup gives it back.
        Assert.Equal("AC\DC", Scalar(db.Name, "SELECT ARTIEST FROM TBL_101 WHERE ARTIEST_ID = 2"))
        Assert.Equal(2, CInt(DoLookUp("ARTIEST_ID", "TBL_101", "ARTIEST = ""AC\DC""")))
        ' An empty string comes back as "", while a NULL column and a row that does not exist both
        ' come back as Nothing.
        Assert.Equal("", DoLookUp("ARTIEST", "TBL_101", "ARTIEST_ID = 3"))
        Assert.Null(DoLookUp("ALIAS_ARTIEST_ID", "TBL_101", "ARTIEST_ID = 3"))
        Assert.Null(DoLookUp("ARTIEST", "TBL_101", "ARTIEST_ID = 99"))
        Assert.True(CBool(DoLookUp("IS_ALIAS", "TBL_101", "ARTIEST_ID = 2")))

        ' DoCount counts the non-NULL values of the named column. ARTIEST_ID gives 3 rows, but
        ' ALIAS_ARTIEST_ID gives 2 because row 3 holds NULL there.
        Assert.Equal(3, DoCount("ARTIEST_ID", "TBL_101", "", pub_DB_Server_Type))
        Assert.Equal(2, DoCount("ALIAS_ARTIEST_ID", "TBL_101", "", pub_DB_Server_Type))
        Assert.Equal(1, DoCount("ARTIEST_ID", "TBL_101", "IS_ALIAS = TRUE", pub_DB_Server_Type))
        Assert.Equal(3, GetMax("ARTIEST_ID", "TBL_101"))
        ' Rows 1 and 3 have IS_ALIAS false, and row 3 drops out for its empty artist, so the
        ' maximum is 1.
        Assert.Equal(1, GetMax("ARTIEST_ID", "TBL_101", "IS_ALIAS = FALSE AND TBL_101.ARTIEST <> """""))
    End Sub

    <Fact>
    Public Sub NewArtistWithBackslashesIsStoredAsTypedAndFoundAgain()
        ' The name, photo path and RTF text carry backslashes, an apostrophe, braces and double
        ' quotes, and each must survive the insert unchanged.
        Dim artist As New class_ArtistData With {.strArtist = "Foto\Map", .intGenreID = 1, .strFotoPath = "C:\Foto's\map.jpg", .strArtistInfo = "{\rtf1 ""x""}"}

        ' funcArtistCreate fills intArtistID, which the next lines use to find the TBL_501 row.
        ModDatabaseActions.funcArtistCreate(artist)
        Assert.Equal("C:\Foto's\map.jpg", Scalar(db.Name, "SELECT FOTO FROM TBL_501 WHERE ARTIEST_ID = " & artist.intArtistID))
        Assert.Equal("{\rtf1 ""x""}", Scalar(db.Name, "SELECT BIO FROM TBL_501 WHERE ARTIEST_ID = " & artist.intArtistID))
        Assert.Equal(2, ModDatabaseActions.funcCheckArtistExistence("Foto\Map", pub_DB_Server_Type))
    End Sub

    ' Choosing an Access database where the Access engine is missing (Mono) tells the user so, in
    ' one message, without a half-built OleDb connection whose finalizer would end the program.
    <Fact>
    Public Sub AccessDatabaseIsRefusedWhereTheAccessEngineIsMissing()
        ' funcLocalOpenMDB is private, so it is called through reflection on a form instance, with
        ' a path that does not exist. answers collects the texts of the messages shown, and
        ' Assert.Single requires exactly one of them.
        Using answers As New MessageBoxAnswerer, frm As New Frm_997
            Assert.False(CBool(GetType(Frm_997).GetMethod("funcLocalOpenMDB", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {"/tmp/geen.accdb"})))
            Assert.Contains("Access database engine", Assert.Single(answers.Texts))
        End Using
        ' After the refusal, the program holds no MDB connection.
        Assert.Null(pub_MDB_DatabaseVerbinding)
    End Sub

    <Fact>
    Public Sub DDLAndFailuresDoNotThrow()
        ' DoRunSQL gives 0 for DDL, which affects no rows, and -1 when a statement fails, here
        ' because the column already exists. DoCount on a missing column gives 0 instead of
        ' throwing.
        Assert.False(DoesFieldExist("TBL_502", "EXTRA_VELD", pub_DB_Server_Type))
        Assert.Equal(0, DoRunSQL("ALTER TABLE TBL_502 ADD COLUMN EXTRA_VELD INTEGER;", pub_DB_Server_Type))
        Assert.True(DoesFieldExist("TBL_502", "EXTRA_VELD", pub_DB_Server_Type))
        Assert.Equal(-1, DoRunSQL("ALTER TABLE TBL_502 ADD COLUMN EXTRA_VELD INTEGER;", pub_DB_Server_Type))
        Assert.Equal(0, DoCount("GEEN_VELD", "TBL_502", "", pub_DB_Server_Type))

        ' A date the reader cannot convert fails that query only; the next one on the connection runs.
        Assert.Equal(1, DoRunSQL("INSERT INTO TBL_502 ( ALBUM_ID, DATUM_IN ) VALUES ( 9, '0000-00-00 00:00:00' )", pub_DB_Server_Type))
        Assert.Equal(1, qryGetDataSet("SELECT DATUM_IN FROM TBL_502", True, pub_DB_Server_Type).intReturnvalue)
        Assert.Equal(1, DoRunSQL("DELETE TBL_502.* FROM TBL_502 WHERE ALBUM_ID = 9", pub_DB_Server_Type))
    End Sub

    <Fact>
    Public Sub SettingsAreSavedToAndLoadedFromTBL_018()
        strGlobalFolderAlbumCover = "C:\Muziek\Hoezen\"
        blGlobalBackUp_CreateByExit = True
        intGlobalMaxResultItems = 250
        dbGlobalBNI_OffsetStart = 1.5
        ParameterCheckAndConvert()
        subParameterSaveToConfigTable()
        Assert.Equal("C:\Muziek\Hoezen\", Scalar(db.Name, "SELECT ITEM_VALUE FROM TBL_018 WHERE ITEM = 'FolderAlbumCover'"))
        ' The count shows that saving stores the item in a single row.
        Assert.Equal(1L, CLng(Scalar(db.Name, "SELECT COUNT(*) FROM TBL_018 WHERE ITEM = 'MaxResultItems'")))

        ' The globals are set to other values, so the load must restore each one from TBL_018.
        strGlobalFolderAlbumCover = "" : blGlobalBackUp_CreateByExit = False : intGlobalMaxResultItems = 0 : dbGlobalBNI_OffsetStart = 0
        subParameterLoadFromConfigTable()

        Assert.Equal("C:\Muziek\Hoezen\", strGlobalFolderAlbumCover)
        Assert.True(blGlobalBackUp_CreateByExit)
        Assert.Equal(250, intGlobalMaxResultItems)
        Assert.Equal(1.5, dbGlobalBNI_OffsetStart)
        Assert.Equal("45", Scalar(db.Name, "SELECT ITEM_VALUE FROM TBL_018 WHERE ITEM = 'DB_VERSION'"))
    End Sub

    <Fact>
    Public Sub OldSettingsColumnMovesIntoTBL_018()
        ' TBL_013 is built here with one row in the old layout, one column per setting.
        DoRunSQL("CREATE TABLE TBL_013 (VERSIE INTEGER, BACKUPPAD VARCHAR(255), BACK_UP_BIJ_AFSLUITEN TINYINT(1))", pub_DB_Server_Type)
        DoRunSQL("INSERT INTO TBL_013 ( VERSIE, BACKUPPAD, BACK_UP_BIJ_AFSLUITEN ) VALUES ( 36, ""D:\Back-ups"", TRUE )", pub_DB_Server_Type)
        Try
            ' ParameterConvert reads the named column of TBL_013, sets the global passed to it and
            ' writes the value into TBL_018 under the item name, as the asserts below show.
            ParameterConvert("BackUp_Location", strGlobalBackUp_Location, "BACKUPPAD", "TBL_013", "STRING")
            ParameterConvert("BackUp_CreateByExit", blGlobalBackUp_CreateByExit, "BACK_UP_BIJ_AFSLUITEN", "TBL_013", "BOOLEAN")
            Assert.Equal("D:\Back-ups", strGlobalBackUp_Location)
            Assert.True(blGlobalBackUp_CreateByExit)
            Assert.Equal("D:\Back-ups", Scalar(db.Name, "SELECT ITEM_VALUE FROM TBL_018 WHERE ITEM = 'BackUp_Location'"))
        Finally
            ' The old table is dropped in Finally, so it is gone for the other tests even when an
            ' assert fails.
            DoRunSQL("DROP TABLE TBL_013", pub_DB_Server_Type)
        End Try
    End Sub

    <Fact>
    Public Sub NewUserGetsAndLosesTheRightsOnTheDatabase()
        ' The random suffix of 8 hex digits keeps a run from meeting a user left behind by an
        ' earlier one.
        Dim strUser As String = "dbcore_u" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim cn = DatabaseTestServer.AdminConnection()
        ' DoCheckMySQLUser answers True while the name is still free and False once the user
        ' exists.
        Assert.True(mod_Database.DoCheckMySQLUser(strUser, cn))
        ' The password holds a backslash, an apostrophe and a double quote; logging in with it
        ' below shows they reached the server unchanged.
        Assert.True(mod_Database.DoAddNewMySQLUser(strUser, "Geheim\12'""", db.Name, cn))
        Try
            Assert.False(mod_Database.DoCheckMySQLUser(strUser, cn))
            Assert.True(mod_Database.DoAuthorizeMySQLUser(strUser, db.Name, cn))

            Assert.True(mod_Database.funcOpenConnectionWithDatabase("MySQL", "", DatabaseTestServer.Host, DatabaseTestServer.Port, db.Name, strUser, "Geheim\12'""", "", Nothing))
            Assert.True(mod_Database.DoCheckMySQLUserPrivileges(db.Name))

            ' After the revoke, the same login is refused, so the rights and not just the account
            ' decide whether the database opens.
            Assert.True(mod_Database.RevokeMySQLPrivileges(strUser, db.Name, cn))
            Assert.False(mod_Database.funcOpenConnectionWithDatabase("MySQL", "", DatabaseTestServer.Host, DatabaseTestServer.Port, db.Name, strUser, "Geheim\12'""", "", Nothing))
        Finally
            ' The user is dropped in Finally at host %, so a failing assert leaves no account
            ' behind.
            mod_Database.ExecuteSQL("DROP USER '" & strUser & "'@'%'", cn)
        End Try
    End Sub

    <Fact>
    Public Sub AdminCheckTellsNoConnectionFromTooFewRights()
        ' The return codes are 0 for the admin account, 1 when no connection can be made (wrong
        ' password), and 2 for a working connection whose account lacks the rights.
        Assert.Equal(CShort(0), mod_Database.DoCheckMySQLAdminPrivileges(DatabaseTestServer.AdminConnection(), DatabaseTestServer.AdminUser))
        Dim cnWrong As New MySqlConnection("Database=mysql;Data Source=" & DatabaseTestServer.Host & ";User Id=" & DatabaseTestServer.AdminUser & ";Password=fout;Port=" & DatabaseTestServer.Port & ";Pooling=false;")
        Assert.Equal(CShort(1), mod_Database.DoCheckMySQLAdminPrivileges(cnWrong, DatabaseTestServer.AdminUser))
        Dim cnUser As New MySqlConnection("Database=DB_MD_MGMT;Data Source=" & DatabaseTestServer.Host & ";User Id=md_client;Password=YOUR_ACCOUNTS_DB_PASSWORD;Port=" & DatabaseTestServer.Port & ";Pooling=false;")
        Assert.Equal(CShort(2), mod_Database.DoCheckMySQLAdminPrivileges(cnUser, "md_client"))
    End Sub

    <Fact>
    Public Sub LostConnectionIsReportedThroughTheReturnCodes()
        ' Only the connection is closed, while the globals still say MySQL and connected, so each
        ' helper below meets a closed connection.
        pub_MySQL_DatabaseVerbinding.Close()

        ' qryGetDataSet with True is checked against qryGetDataSetResult and with False against
        ' enumReturnValue. Each reports the lost connection in its own enumeration, as qryDoLookUp
        ' does in clsDBConnectie.enmSQLReturnCode.
        Dim qryResult As mod_Query.qryOutputDataSet = mod_Query.qryGetDataSet("SELECT ARTIEST FROM TBL_101", True, pub_DB_Server_Type)
        Assert.Equal(CShort(qryGetDataSetResult.ConnectToDBLost), qryResult.intReturnvalue)
        Assert.Equal(CShort(clsDBConnectie.enmSQLReturnCode.ConnectionLost), mod_Query.qryDoLookUp("ARTIEST", "TBL_101", "ARTIEST_ID = 1", True).intReturnvalue)
        Assert.Equal(CShort(enumReturnValue.LostConnection), mod_Query.qryGetDataSet("SELECT 1", False, pub_DB_Server_Type).intReturnvalue)
        ' The simple helpers do not throw on the closed connection: DoRunSQL gives -1, DoLookUp
        ' gives Nothing and DoCount gives 0.
        Assert.Equal(-1, DoRunSQL("DELETE TBL_101.* FROM TBL_101", pub_DB_Server_Type))
        Assert.Null(DoLookUp("ARTIEST", "TBL_101", "ARTIEST_ID = 1"))
        Assert.Equal(0, DoCount("ARTIEST_ID", "TBL_101", "", pub_DB_Server_Type))

        DatabaseTestServer.OpenAsCurrent(db.Name)
        ' With the connection back, a query on a column that does not exist is Rejected, a code
        ' distinct from a lost connection.
        Assert.Equal(CShort(qryGetDataSetResult.Rejected), mod_Query.qryGetDataSet("SELECT GEEN_VELD FROM TBL_101", True, pub_DB_Server_Type).intReturnvalue)
    End Sub

End Class

''' <summary>
''' There is no fixture here: these tests use the accounts database DB_MD_MGMT and a file in the
''' user's local application data instead of a new music database.
''' </summary>
Public Class SessionAndRecentDatabaseTests

    <Fact>
    Public Sub SessionStartAndEndAreLoggedOnTheAccountsServer()
        ' The accounts connection string and the logging flag are shared globals; the explorer
        ' tests set the flag True, so it is set to False here before logging.
        strAccountsServerConnectionString = "Database=DB_MD_MGMT;Data Source=" & DatabaseTestServer.Host & ";User Id=md_client;Password=YOUR_ACCOUNTS_DB_PASSWORD;Port=" & DatabaseTestServer.Port & ";Pooling=false;"
        blCommandLineArgumentSkipAppLogging = False
        ' A unique session ID limits the queries and the cleanup to this test's row in TBL_LOGIN.
        Dim strSession As String = "dbcore-" & Guid.NewGuid.ToString()
        Dim details As New classSessionDetails

        Try
            subLogApplicationSessionStart("dbcore@example.org", "*HASH", "KEY", "14-12-2026 20:00:00", GetPC_Identifier(), "pc", "os", "2024.1.1", False, "db", strSession, #12/14/2026 8:00:00 PM#, details.IPAddress, details.ISP, details.Country, details.City, details.Latitude, details.Longtitude)
            ' Right after the start, the session has no end time: the column is SQL NULL, which
            ' Scalar returns as DBNull.
            Assert.True(IsDBNull(DatabaseTestServer.Scalar("DB_MD_MGMT", "SELECT SESSION_END FROM TBL_LOGIN WHERE SESSION_ID = '" & strSession & "'")))

            subLogApplicationSessionEnd(strSession, #12/14/2026 9:30:00 PM#)
            ' The end call fills SESSION_END with the time passed in, and the row keeps the PC
            ' identifier given at the start.
            Assert.Equal(#12/14/2026 9:30:00 PM#, CDate(DatabaseTestServer.Scalar("DB_MD_MGMT", "SELECT SESSION_END FROM TBL_LOGIN WHERE SESSION_ID = '" & strSession & "'")))
            Assert.Equal(GetPC_Identifier(), DatabaseTestServer.Scalar("DB_MD_MGMT", "SELECT PC_IDENTIFIER FROM TBL_LOGIN WHERE SESSION_ID = '" & strSession & "'"))
        Finally
            ' The row is deleted in Finally, so the accounts table keeps no test sessions.
            DatabaseTestServer.Scalar("DB_MD_MGMT", "DELETE FROM TBL_LOGIN WHERE SESSION_ID = '" & strSession & "'")
        End Try
    End Sub

    <Fact>
    Public Sub UnreachablePortGivesNoAddress()
        ' For an unreachable port, the function returns Nothing rather than an address.
        Assert.Null(funcConvertURLToIP("localhost", 1, "test"))
    End Sub

    <Fact>
    Public Sub RecentlyUsedDatabaseMovesToTopAndCanBeDropped()
        Dim strFile As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\MuziekDatabase\txtRecentlyUsedDatabases.txt"
        Dim strName As String = "dbcore_recent_" & Guid.NewGuid.ToString("N").Substring(0, 6)
        ' Adding the same MySQL entry again after the MDB entry moves it back to the top without a
        ' second line, so the file starts with this MySQL line and then the MDB line.
        CreateEntryRecentlyUsedDatabase("MySQL", strName, "db-host", 3306, "user", "pw", False, True)
        CreateEntryRecentlyUsedDatabase("MDB", "C:\Muziek\" & strName & ".accdb", "", 0, "", "", False, False)
        CreateEntryRecentlyUsedDatabase("MySQL", strName, "db-host", 3306, "user", "pw", False, True)

        Dim arrLines As String() = IO.File.ReadAllLines(strFile)
        ' Each line joins its fields with |, and the last field comes from the final argument,
        ' True for the MySQL entry.
        Assert.Equal("MySQL|" & strName & "|db-host|3306|user|pw|True", arrLines(0))
        Assert.Equal(1, arrLines.Count(Function(l) l.StartsWith("MySQL|" & strName & "|")))
        ' For the MDB line, the name field is the file path, and GetCleanDatabaseName turns
        ' C:\Muziek\name.accdb into name.
        Assert.Equal(strName, GetCleanDatabaseName(arrLines(1).Split("|"c)(1)))

        ' With the seventh argument True, the same calls remove the entries, so no line mentions
        ' the name afterwards.
        CreateEntryRecentlyUsedDatabase("MySQL", strName, "db-host", 3306, "user", "pw", True, True)
        CreateEntryRecentlyUsedDatabase("MDB", "C:\Muziek\" & strName & ".accdb", "", 0, "", "", True, False)
        Assert.DoesNotContain(IO.File.ReadAllLines(strFile), Function(l) l.Contains(strName))
    End Sub

End Class
