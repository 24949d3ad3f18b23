Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' Opening the current database (Access file or MySQL server) and the administration of MySQL
''' databases and users, on an own MySQL server and on the hosted ("cloud") server whose databases
''' are registered in TBL_DATABASES on the accounts server.
''' </summary>
Public Module mod_Database

    ''' <summary>
    ''' Tables of a new version-45 MySQL music database: the layout of the Access database made by
    ''' _Mod_Access2k16.funcCreateDatabaseAndTablesNewAccess2k16 with the primary keys and indexes of
    ''' subCreateKeysAndIndexesNewAccess2k16, and an index named after each relation of
    ''' subCreateForeignKeysNewAccess2k16 on its column. The relations themselves are not created:
    ''' the program deletes related rows itself.
    ''' </summary>
    Private ReadOnly arrCreateTablesMySQL As String() = {
        "CREATE TABLE TBL_009 (BRONMAP_ID INT NOT NULL AUTO_INCREMENT, BRONMAP_PATH TEXT, BRONMAP_PRIO TINYINT UNSIGNED, PRIMARY KEY (BRONMAP_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_011 (ID INT NOT NULL AUTO_INCREMENT, ARTIEST VARCHAR(50), TITEL VARCHAR(50), JAAR VARCHAR(4), INFO TEXT, PRIORITEIT VARCHAR(15), STATUS TINYINT(1) NOT NULL DEFAULT 0, DATUM_IN_VERLANGLIJST DATETIME, DATUM_UIT_VERLANGLIJST DATETIME, PRIORITEIT_INT TINYINT UNSIGNED, UITVOERING VARCHAR(50), TIJD VARCHAR(5), PRIMARY KEY (ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_012 (ARTIEST_CHECK_1_LABEL VARCHAR(15), ARTIEST_CHECK_1_TOON TINYINT(1) NOT NULL DEFAULT 0, ARTIEST_CHECK_2_LABEL VARCHAR(15), ARTIEST_CHECK_2_TOON TINYINT(1) NOT NULL DEFAULT 0, ARTIEST_CHECK_3_LABEL VARCHAR(15), ARTIEST_CHECK_3_TOON TINYINT(1) NOT NULL DEFAULT 0, ARTIEST_CHECK_4_LABEL VARCHAR(15), ARTIEST_CHECK_4_TOON TINYINT(1) NOT NULL DEFAULT 0, ARTIEST_CHECK_5_LABEL VARCHAR(15), ARTIEST_CHECK_5_TOON TINYINT(1) NOT NULL DEFAULT 0, ALBUM_CHECK_1_LABEL VARCHAR(15), ALBUM_CHECK_1_TOON TINYINT(1) NOT NULL DEFAULT 0, ALBUM_CHECK_2_LABEL VARCHAR(15), ALBUM_CHECK_2_TOON TINYINT(1) NOT NULL DEFAULT 0, ALBUM_CHECK_3_LABEL VARCHAR(15), ALBUM_CHECK_3_TOON TINYINT(1) NOT NULL DEFAULT 0, ALBUM_CHECK_4_LABEL VARCHAR(15), ALBUM_CHECK_4_TOON TINYINT(1) NOT NULL DEFAULT 0, ALBUM_CHECK_5_LABEL VARCHAR(15), ALBUM_CHECK_5_TOON TINYINT(1) NOT NULL DEFAULT 0, TRACK_CHECK_1_LABEL VARCHAR(15), TRACK_CHECK_1_TOON TINYINT(1) NOT NULL DEFAULT 0, TRACK_CHECK_2_LABEL VARCHAR(15), TRACK_CHECK_2_TOON TINYINT(1) NOT NULL DEFAULT 0, TRACK_CHECK_3_LABEL VARCHAR(15), TRACK_CHECK_3_TOON TINYINT(1) NOT NULL DEFAULT 0, TRACK_CHECK_4_LABEL VARCHAR(15), TRACK_CHECK_4_TOON TINYINT(1) NOT NULL DEFAULT 0, TRACK_CHECK_5_LABEL VARCHAR(15), TRACK_CHECK_5_TOON TINYINT(1) NOT NULL DEFAULT 0) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_014 (MEDIUMTYPE_ID INT NOT NULL, NAME VARCHAR(15), MEDIUM_TYPE VARCHAR(10), SYS_MEDIUMTYPE TINYINT(1) NOT NULL DEFAULT 0, COUNT_OF_DISCS_OR_SIDES TINYINT UNSIGNED NOT NULL DEFAULT 0, PRIMARY KEY (MEDIUMTYPE_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_016 (FORMNAAM VARCHAR(75), POS_TOP SMALLINT, POS_LEFT SMALLINT, WIDTH SMALLINT, HEIGHT SMALLINT, HOSTNAME VARCHAR(45), WIN_USER VARCHAR(45)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_017 (ID INT NOT NULL AUTO_INCREMENT, FORM_NAME VARCHAR(7), COLUMN_NAME VARCHAR(45), COLUMN_FRIENDLY_NAME VARCHAR(45), COLUMN_SHOW_INDEX TINYINT UNSIGNED, COLUMN_WIDTH SMALLINT, COLUMN_SHOW TINYINT(1) NOT NULL DEFAULT 0, HOSTNAME VARCHAR(45), WIN_USER VARCHAR(45), LISTVIEW_NAME VARCHAR(100), PRIMARY KEY (ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_018 (ITEM VARCHAR(255) NOT NULL DEFAULT '', ITEM_VALUE VARCHAR(255) NOT NULL DEFAULT '') ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_020 (ID INT, TYPE VARCHAR(6), NAME VARCHAR(100), DESCRIPTION VARCHAR(255), XML TEXT) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_024 (024_ID INT NOT NULL AUTO_INCREMENT, BANDLID_ID INT, DATUM_A VARCHAR(4), DATUM_B VARCHAR(4), PRIMARY KEY (024_ID), KEY R044 (BANDLID_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_025 (RV_ID INT, ROL_ID INT, KEY R005 (RV_ID), KEY R006 (ROL_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_026 (ROL_ID INT NOT NULL, ROL VARCHAR(50), PRIMARY KEY (ROL_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_027 (BAND_ID INT, LID_ID INT, BANDLID_ROLVERZAMELING_ID INT, JAAR_START VARCHAR(4), JAAR_EINDE VARCHAR(4), UNIQUE KEY index_BANDLID_ROLVERZAMELING_ID (BANDLID_ROLVERZAMELING_ID), KEY R011 (BAND_ID), KEY R053 (LID_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_028 (BANDLID_ROLVERZAMELING_ID INT, ROL_ID INT, KEY R043 (BANDLID_ROLVERZAMELING_ID), KEY R045 (ROL_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_029 (ID INT NOT NULL AUTO_INCREMENT, SOUND_ID INT, SOUND_FILE VARCHAR(255), SOUND_COMMENT VARCHAR(255), PRIMARY KEY (ID), KEY index_SOUND_ID (SOUND_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_031 (CREDIT_VERZAMELING_ID INT, CREDIT_ID INT, UNIQUE KEY index_CREDIT_ID (CREDIT_ID), KEY R016 (CREDIT_VERZAMELING_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_032 (CREDIT_ID INT NOT NULL, ARTIEST_ID INT, ROL_ID INT, PRIMARY KEY (CREDIT_ID), KEY R028 (ROL_ID), KEY R036 (ARTIEST_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_033 (CREDIT_VERZAMELING_ID INT, CREDIT_ID INT, UNIQUE KEY index_CREDIT_ID (CREDIT_ID), KEY R024 (CREDIT_VERZAMELING_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_034 (CREDIT_ID INT NOT NULL, ARTIEST_ID INT, ROL_ID INT, PRIMARY KEY (CREDIT_ID), KEY R041 (ARTIEST_ID), KEY R042 (ROL_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_035 (ID INT NOT NULL AUTO_INCREMENT, DISCOGS_ID INT, RELEASE_CODE INT, FOLDER_ID INT, INSTANCE_ID INT, IN_COLLECTION TINYINT(1) NOT NULL DEFAULT 0, IN_WANTEDLIST TINYINT(1) NOT NULL DEFAULT 0, DISCOGS_ARTIST VARCHAR(255), DISCOGS_TITLE VARCHAR(255), PRIMARY KEY (ID), UNIQUE KEY index_DISCOGS_ID (DISCOGS_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_041 (IMAGE_ID INT NOT NULL AUTO_INCREMENT, IMAGE_COLLECTION_ID INT NOT NULL, IMAGE_NAME VARCHAR(255) NOT NULL DEFAULT '', IS_MAIN_IMAGE TINYINT(1) NOT NULL DEFAULT 0, LABEL VARCHAR(17), PRIMARY KEY (IMAGE_ID), KEY R064 (IMAGE_COLLECTION_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_101 (ARTIEST_ID INT NOT NULL AUTO_INCREMENT, ARTIEST VARCHAR(100), IS_ALIAS TINYINT(1) NOT NULL DEFAULT 0, ALIAS_ARTIEST_ID INT, PRIMARY KEY (ARTIEST_ID), KEY index_ARTIEST (ARTIEST), KEY index_ALIAS_ARTIEST_ID (ALIAS_ARTIEST_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_102 (TITEL_ID INT NOT NULL AUTO_INCREMENT, TITEL VARCHAR(100), PRIMARY KEY (TITEL_ID), KEY index_TITEL (TITEL)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_103 (COMPONIST_ID INT NOT NULL AUTO_INCREMENT, COMPONIST VARCHAR(100), PRIMARY KEY (COMPONIST_ID), KEY index_COMPONIST (COMPONIST)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_104 (GENRE_ID INT NOT NULL AUTO_INCREMENT, GENRE VARCHAR(50), PRIMARY KEY (GENRE_ID), KEY index_GENRE (GENRE)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_105 (LABEL_ID INT NOT NULL AUTO_INCREMENT, LABEL VARCHAR(100), FOUNDER VARCHAR(100), YEAR_START VARCHAR(4), YEAR_END VARCHAR(4), LOGO VARCHAR(4), INFO TEXT, COUNTRY_ID INT, CITY_ID INT, PRIMARY KEY (LABEL_ID), KEY index_LABEL (LABEL), KEY R062 (COUNTRY_ID), KEY R063 (CITY_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_106 (KWALITEIT_ID INT NOT NULL AUTO_INCREMENT, KWALITEIT VARCHAR(40), PRIMARY KEY (KWALITEIT_ID), KEY index_KWALITEIT (KWALITEIT)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_107 (LAND_ID INT NOT NULL AUTO_INCREMENT, LAND VARCHAR(100), PRIMARY KEY (LAND_ID), KEY index_LAND (LAND)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_108 (TAAL_ID INT NOT NULL AUTO_INCREMENT, TAAL VARCHAR(100), PRIMARY KEY (TAAL_ID), KEY index_TAAL (TAAL)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_109 (WINKEL_ID INT NOT NULL AUTO_INCREMENT, WINKEL VARCHAR(100), PRIMARY KEY (WINKEL_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_110 (PLAATS_ID INT NOT NULL AUTO_INCREMENT, PLAATS VARCHAR(100), PRIMARY KEY (PLAATS_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_111 (FILM_ID INT NOT NULL AUTO_INCREMENT, FILM_NAAM VARCHAR(50), FILM_JAAR VARCHAR(4), FILMTYPE VARCHAR(15), PRIMARY KEY (FILM_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_112 (MUZIEKUITGEVER_ID INT NOT NULL AUTO_INCREMENT, MUZIEKUITGEVER VARCHAR(100), PRIMARY KEY (MUZIEKUITGEVER_ID), KEY index_MUZIEKUITGEVER (MUZIEKUITGEVER)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_113 (UITVOERING_ID INT NOT NULL AUTO_INCREMENT, UITVOERING VARCHAR(100) NOT NULL, PRIMARY KEY (UITVOERING_ID), UNIQUE KEY index_Uitvoering (UITVOERING)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_501 (501_ID INT NOT NULL AUTO_INCREMENT, ARTIEST_ID INT, DATUMA VARCHAR(10), DATUMB VARCHAR(10), ORIGINELENAAM VARCHAR(100), GESLACHT TINYINT(1) NOT NULL DEFAULT 0, BANDLID_ID INT, PERSOON TINYINT(1) NOT NULL DEFAULT 0, BIO TEXT, GENRE_ID INT, ROLVERZAMELING_ID INT, BAND_DATA_ID INT, CHECK_1 TINYINT(1) NOT NULL DEFAULT 0, CHECK_2 TINYINT(1) NOT NULL DEFAULT 0, CHECK_3 TINYINT(1) NOT NULL DEFAULT 0, CHECK_4 TINYINT(1) NOT NULL DEFAULT 0, CHECK_5 TINYINT(1) NOT NULL DEFAULT 0, FOTO VARCHAR(255), STATUS VARCHAR(20), LAND_A_ID INT, LAND_B_ID INT, DATUM_IN DATETIME, DATUM_WIJZIG DATETIME, PLAATS_A_ID INT, PLAATS_B_ID INT, DATUMA_SYS DATE, DATUMB_SYS DATE, TAAL_ID INT, PRIMARY KEY (501_ID), UNIQUE KEY index_ARTIEST_ID (ARTIEST_ID), UNIQUE KEY index_BAND_DATA_ID (BAND_DATA_ID), UNIQUE KEY index_BANDLID_ID (BANDLID_ID), KEY index_GENRE_ID (GENRE_ID), UNIQUE KEY index_ROLVERZAMELING_ID (ROLVERZAMELING_ID), KEY index_LAND_A_ID (LAND_A_ID), KEY index_LAND_B_ID (LAND_B_ID), KEY index_PLAATS_A_ID (PLAATS_A_ID), KEY index_PLAATS_B_ID (PLAATS_B_ID), KEY index_TAAL_ID (TAAL_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_502 (502_ID INT NOT NULL AUTO_INCREMENT, ALBUM_ID INT, TITEL_ID INT, ARTIEST_ID INT, MEDIUMTYPE_ID INT, MEDIUMNUMMER INT, MEDIUMJAAR VARCHAR(4), GENRE_ID INT, LABEL_ID INT, DATUM_IN DATETIME, DATUM_WIJZIG DATETIME, AANSCHAFPRIJS DECIMAL(19,4), INCOMPLEET TINYINT(1) NOT NULL DEFAULT 0, GEREMASTERD TINYINT(1) NOT NULL DEFAULT 0, BESTELNUMMER VARCHAR(50), KWALITEIT_ID INT, IN_VERZAMELING TINYINT(1) NOT NULL DEFAULT 0, CREDIT_VERZAMELING_ID INT, INFO TEXT, ONGEMASTERD TINYINT(1) NOT NULL DEFAULT 0, CHECK_1 TINYINT(1) NOT NULL DEFAULT 0, CHECK_2 TINYINT(1) NOT NULL DEFAULT 0, CHECK_3 TINYINT(1) NOT NULL DEFAULT 0, CHECK_4 TINYINT(1) NOT NULL DEFAULT 0, CHECK_5 TINYINT(1) NOT NULL DEFAULT 0, LOCATIE VARCHAR(100), IS_HDA TINYINT(1) NOT NULL DEFAULT 0, HDA_LOCATIE TEXT, TAAL_ID INT, WINKEL_ID INT, FILM_ID INT, WAARDERING TINYINT UNSIGNED, AANSCHAFDATUM_SYS DATE, ONTVANGSTDATUM_SYS DATE, DISCOGS_ID INT, OPNAME_DATUM_SYS DATE, UITVOERING_ID INT, IMAGE_COLLECTION_ID INT NULL, PRIMARY KEY (502_ID), UNIQUE KEY index_ALBUM_ID (ALBUM_ID), KEY index_ARTIEST_ID (ARTIEST_ID), UNIQUE KEY index_CREDIT_VERZAMELING_ID (CREDIT_VERZAMELING_ID), KEY index_GENRE_ID (GENRE_ID), KEY index_KWALITEIT_ID (KWALITEIT_ID), KEY index_LABEL_ID (LABEL_ID), KEY index_MEDIUMTYPE_ID (MEDIUMTYPE_ID), KEY index_TITEL_ID (TITEL_ID), KEY index_TAAL_ID (TAAL_ID), KEY index_WINKEL_ID (WINKEL_ID), KEY index_FILM_ID (FILM_ID), UNIQUE KEY index_DISCOGS_ID (DISCOGS_ID), UNIQUE KEY index_IMAGE_COLLECTION_ID (IMAGE_COLLECTION_ID), KEY R066 (UITVOERING_ID)) ENGINE=InnoDB CHARACTER SET utf8",
        "CREATE TABLE TBL_503 (503_ID INT NOT NULL AUTO_INCREMENT, TRACK_ID INT, TITEL_ID INT, ARTIEST_ID INT, ALBUM_ID INT, MEDIUMTYPE_ID INT, MEDIUMNUMMER INT, TRACKNUMMER INT, TRACKJAAR VARCHAR(4), COMPONIST_ID INT, GENRE_ID INT, TRACKTIJD INT, DATUM_IN DATETIME, DATUM_WIJZIG DATETIME, TRACKINFO TEXT, GEREMASTERD TINYINT(1) NOT NULL DEFAULT 0, NUMMER1 TINYINT(1) NOT NULL DEFAULT 0, COVER TINYINT(1) NOT NULL DEFAULT 0, COVERARTIEST_ID INT, COVERTITEL_ID INT, COVERJAAR VARCHAR(4), REMSCHIJF TINYINT(1) NOT NULL DEFAULT 0, REMSCHIJFDATUM VARCHAR(10), INVERZAMELING TINYINT(1) NOT NULL DEFAULT 0, KWALITEIT_ID INT, CREDITVERZAMELING_ID INT, TREFWOORD VARCHAR(100), SINGLEVERSIE TINYINT(1) NOT NULL DEFAULT 0, ORIGINELE_UITVOERING TINYINT(1) NOT NULL DEFAULT 0, ONGEMASTERD TINYINT(1) NOT NULL DEFAULT 0, INTRO VARCHAR(30), EINDE VARCHAR(30), CHECK_1 TINYINT(1) NOT NULL DEFAULT 0, CHECK_2 TINYINT(1) NOT NULL DEFAULT 0, CHECK_3 TINYINT(1) NOT NULL DEFAULT 0, CHECK_4 TINYINT(1) NOT NULL DEFAULT 0, CHECK_5 TINYINT(1) NOT NULL DEFAULT 0, IS_HDA TINYINT(1) NOT NULL DEFAULT 0, HDA_BESTAND_LOCATIE TEXT, HDA_BESTAND_NAAM TEXT, TAAL_ID INT, SOUND_ID INT, FILM_ID INT, WAARDERING TINYINT UNSIGNED, REMSCHIJFDATUM_SYS DATE, MUZIEKUITGEVER_ID INT, MOOD VARCHAR(25), UITVOERING_ID INT, DISC_OR_SIDE TINYINT UNSIGNED NOT NULL DEFAULT 1, PRIMARY KEY (503_ID), UNIQUE KEY index_CREDITVERZAMELING_ID (CREDITVERZAMELING_ID), KEY index_TRACK_ID (TRACK_ID), UNIQUE KEY index_SOUND_ID (SOUND_ID), KEY R019 (ARTIEST_ID), KEY R020 (TITEL_ID), KEY R021 (GENRE_ID), KEY R022 (KWALITEIT_ID), KEY R026 (MEDIUMTYPE_ID), KEY R027 (COMPONIST_ID), KEY R046 (COVERTITEL_ID), KEY R047 (COVERARTIEST_ID), KEY R048 (ALBUM_ID), KEY R052 (TAAL_ID), KEY R059 (FILM_ID), KEY R060 (MUZIEKUITGEVER_ID), KEY R067 (UITVOERING_ID)) ENGINE=InnoDB CHARACTER SET utf8"}

    ' ===========================================================================================
    ' Opening the current database
    ' ===========================================================================================

    ''' <summary>
    ''' Opens the database and makes it the current one. MDB: strMDBPath is the Access file (kept in
    ''' pub_DB_ConnectionString). MySQL: host, port, database, user and password; a database on the
    ''' hosted server is reached through strCloudServerIP when that address is known. Returns False
    ''' when the database cannot be opened; the connection in use stays as it was then.
    ''' </summary>
    Public Function funcOpenConnectionWithDatabase(ByVal strType As String, ByVal strMDBPath As String, ByVal strHost As String, ByVal strPort As String, ByVal strDatabaseName As String,
                                                   ByVal strUser As String, ByVal strPassword As String, ByVal strCloudServerIP As String, ByVal frmCaller As Form) As Boolean
        Dim stpWatch As Stopwatch = Stopwatch.StartNew()

        If strType = "MDB" Then
            ' Mono has no OleDb: a half-built OleDbConnection's finalizer would end the whole program.
            If pub_MDB_DatabaseVerbinding Is Nothing AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
                CustomMessagebox("Access database", frmCaller, "De Microsoft Access database engine is op deze computer niet beschikbaar.", enumButtonType.TypeOK, enumIconType.TypeError)
                Return False
            End If
            Try
                Dim strConnection As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strMDBPath
                If LCase(IO.Path.GetExtension(strMDBPath)) = ".accdb" Then
                    strConnection &= ";Jet OLEDB:Database Password=" & strGlobalAccess2k16Password
                End If

                If pub_MDB_DatabaseVerbinding Is Nothing Then pub_MDB_DatabaseVerbinding = New OleDbConnection
                If pub_MDB_DatabaseVerbinding.State <> ConnectionState.Closed Then pub_MDB_DatabaseVerbinding.Close()
                pub_MDB_DatabaseVerbinding.ConnectionString = strConnection
                pub_MDB_DatabaseVerbinding.Open()

                If _MySQL_DatabaseVerbinding IsNot Nothing AndAlso _MySQL_DatabaseVerbinding.State <> ConnectionState.Closed Then _MySQL_DatabaseVerbinding.Close()
                pub_DB_ConnectionString = strMDBPath

                WriteToLog("", "mod_Database.funcOpenConnectionWithDatabase", stpWatch.ElapsedMilliseconds, "Access database opened: " & strMDBPath, False)
                Return True
            Catch ex As Exception
                WriteToLog("", "mod_Database.funcOpenConnectionWithDatabase", stpWatch.ElapsedMilliseconds, "EXCEPTION: " & ex.Message & "; Access database: " & strMDBPath, True)
                Return False
            End Try

        ElseIf strType = "MySQL" Then
            Dim strServer As String = strHost
            If strCloudServerIP <> "" AndAlso LCase(strHost) = LCase(strGlobalHostedMySQLHostName) Then strServer = strCloudServerIP

            Dim cnNew As New MySqlConnection
            Try
                Dim csbConnection As New MySqlConnectionStringBuilder With {
                    .Server = strServer,
                    .Database = strDatabaseName,
                    .UserID = strUser,
                    .Password = strPassword,
                    .CharacterSet = "utf8",
                    .DefaultCommandTimeout = CUInt(pub_DB_DefaultCommandTimeOut)}
                If strPort <> "" Then csbConnection.Port = CUInt(strPort)

                cnNew.ConnectionString = csbConnection.ConnectionString
                cnNew.Open()
            Catch ex As Exception
                WriteToLog("", "mod_Database.funcOpenConnectionWithDatabase", stpWatch.ElapsedMilliseconds, "EXCEPTION: " & ex.Message & "; MySQL database " & strDatabaseName & " on " & strServer, True)
                cnNew.Dispose()
                Return False
            End Try

            If pub_MDB_DatabaseVerbinding IsNot Nothing AndAlso pub_MDB_DatabaseVerbinding.State <> ConnectionState.Closed Then pub_MDB_DatabaseVerbinding.Close()
            If _MySQL_DatabaseVerbinding IsNot Nothing AndAlso _MySQL_DatabaseVerbinding IsNot cnNew AndAlso _MySQL_DatabaseVerbinding.State <> ConnectionState.Closed Then _MySQL_DatabaseVerbinding.Close()
            ' Assigned only now that it is open: the property reports every connection that is not.
            pub_MySQL_DatabaseVerbinding = cnNew

            WriteToLog("", "mod_Database.funcOpenConnectionWithDatabase", stpWatch.ElapsedMilliseconds, "MySQL database " & strDatabaseName & " opened on " & strServer, False)
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' True when the opened database is a music database: it holds the album, track and artist tables
    ''' and a settings table (TBL_018, or TBL_013 in old versions).
    ''' </summary>
    Public Function Check_DB_Format(ByVal strType As String) As Boolean
        For Each strTable As String In {"TBL_101", "TBL_502", "TBL_503"}
            If Not DoesTableExist(strTable, strType) Then Return False
        Next
        Return DoesTableExist("TBL_018", strType) OrElse DoesTableExist("TBL_013", strType)
    End Function

    ''' <summary>
    ''' True for an Access file in the old .mdb format, which is migrated to an Access 2016 database.
    ''' </summary>
    Public Function funcCheckAccessToBeMigratedToAccess2k16(ByVal strPath As String) As Boolean
        Return LCase(IO.Path.GetExtension(NZ_str(strPath, ""))) = ".mdb"
    End Function

    ' ===========================================================================================
    ' Checks on a MySQL server
    ' ===========================================================================================

    ''' <summary>
    ''' Opens cn when it is closed; returns True when it was opened here (and must be closed again).
    ''' </summary>
    Private Function funcLocalOpen(ByVal cn As MySqlConnection) As Boolean
        If cn.State = ConnectionState.Open Then Return False
        If cn.State <> ConnectionState.Closed Then cn.Close()
        cn.Open()
        Return True
    End Function

    Private Sub subLocalClose(ByVal cn As MySqlConnection, ByVal blOpenedHere As Boolean)
        If blOpenedHere AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
    End Sub

    ''' <summary>
    ''' Runs one statement on cn (opened for it when closed). Never throws; the failure is logged.
    ''' </summary>
    Private Function funcLocalExecute(ByVal cn As MySqlConnection, ByVal strSQL As String, ByVal strCaller As String, ByVal ParamArray arrParameters() As MySqlParameter) As Boolean
        Dim blOpened As Boolean = False
        Try
            blOpened = funcLocalOpen(cn)
            Using cmd As New MySqlCommand(strSQL, cn)
                cmd.Parameters.AddRange(arrParameters)
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            WriteToLog("SQL", strCaller, 0, "EXCEPTION: " & ex.Message & "; SQL-statement: " & strSQL, True)
            Return False
        Finally
            subLocalClose(cn, blOpened)
        End Try
    End Function

    ''' <summary>
    ''' First column of all rows of a query on cn; an empty list when it fails.
    ''' </summary>
    Private Function funcLocalQueryList(ByVal cn As MySqlConnection, ByVal strSQL As String, ByVal strCaller As String, ByVal ParamArray arrParameters() As MySqlParameter) As List(Of String)
        Dim lstResult As New List(Of String)
        Dim blOpened As Boolean = False
        Try
            blOpened = funcLocalOpen(cn)
            Using cmd As New MySqlCommand(strSQL, cn)
                cmd.Parameters.AddRange(arrParameters)
                Using drReader As MySqlDataReader = cmd.ExecuteReader()
                    Do While drReader.Read()
                        lstResult.Add(NZ_str(drReader(0), ""))
                    Loop
                End Using
            End Using
        Catch ex As Exception
            WriteToLog("SQL", strCaller, 0, "EXCEPTION: " & ex.Message & "; SQL-statement: " & strSQL, True)
        Finally
            subLocalClose(cn, blOpened)
        End Try
        Return lstResult
    End Function

    ''' <summary>
    ''' A MySQL account name as a quoted literal ('name'@'host') for account statements, which take
    ''' no parameters.
    ''' </summary>
    Private Function funcLocalAccount(ByVal strUser As String, ByVal strHost As String) As String
        Return "'" & MySqlHelper.EscapeString(strUser) & "'@'" & MySqlHelper.EscapeString(strHost) & "'"
    End Function

    Private Function funcLocalQuoteName(ByVal strName As String) As String
        Return "`" & Replace(strName, "`", "``") & "`"
    End Function

    ''' <summary>
    ''' Hosts under which a MySQL user exists ('%' when it is not found).
    ''' </summary>
    Private Function funcLocalUserHosts(ByVal strUser As String, ByVal cn As MySqlConnection) As List(Of String)
        Dim lstHosts As List(Of String) = funcLocalQueryList(cn, "SELECT Host FROM mysql.user WHERE User = @User", "mod_Database.funcLocalUserHosts", New MySqlParameter("@User", strUser))
        If lstHosts.Count = 0 Then lstHosts.Add("%")
        Return lstHosts
    End Function

    ''' <summary>
    ''' Privileges (upper case) that the GRANT lines give on all databases or on database strDatabase.
    ''' </summary>
    Private Function funcLocalGrantedPrivileges(ByVal lstGrants As List(Of String), ByVal strDatabase As String, ByRef blGrantOption As Boolean) As List(Of String)
        Dim lstPrivileges As New List(Of String)
        blGrantOption = False
        For Each strGrant As String In lstGrants
            Dim intOn As Integer = InStr(strGrant, " ON ", CompareMethod.Text)
            If UCase(Left(strGrant, 6)) <> "GRANT " OrElse intOn = 0 Then Continue For

            Dim strTarget As String = Mid(strGrant, intOn + 4)
            strTarget = Trim(Left(strTarget, InStr(strTarget & " ", " ") - 1)).Replace("`", "").Replace("\_", "_")
            If Not (strTarget = "*.*" OrElse (strDatabase <> "" AndAlso String.Equals(strTarget, strDatabase & ".*", StringComparison.OrdinalIgnoreCase))) Then Continue For

            For Each strPrivilege As String In Mid(strGrant, 7, intOn - 7).Split(","c)
                lstPrivileges.Add(UCase(Trim(strPrivilege)))
            Next
            If InStr(strGrant, "WITH GRANT OPTION", CompareMethod.Text) > 0 Then blGrantOption = True
        Next
        Return lstPrivileges
    End Function

    ''' <summary>
    ''' True when the server of cn is MySQL 5.5.1 or newer (MariaDB reports 10.x and passes).
    ''' </summary>
    Public Function DoCheckMySQLServerVersion(ByVal cn As MySqlConnection, ByVal blShowMessage As Boolean) As Boolean
        Dim blOpened As Boolean = False
        Try
            blOpened = funcLocalOpen(cn)
            Dim strVersion As String = cn.ServerVersion
            Dim mtVersion As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(strVersion, "^(\d+)\.(\d+)\.(\d+)")
            If Not mtVersion.Success Then Return False
            Dim verServer As New Version(CInt(mtVersion.Groups(1).Value), CInt(mtVersion.Groups(2).Value), CInt(mtVersion.Groups(3).Value))
            WriteToLog("", "mod_Database.DoCheckMySQLServerVersion", 0, "MySQL server version " & strVersion, False)
            Return verServer >= New Version(5, 5, 1)
        Catch ex As Exception
            WriteToLog("", "mod_Database.DoCheckMySQLServerVersion", 0, "EXCEPTION: " & ex.Message, True)
            Return False
        Finally
            subLocalClose(cn, blOpened)
        End Try
    End Function

    ''' <summary>
    ''' True when the user of the current MySQL connection may change the structure of the database
    ''' (ALTER, CREATE, DROP and INDEX), as the upgrades need.
    ''' </summary>
    Public Function DoCheckMySQLUserPrivileges(ByVal strDatabaseName As String) As Boolean
        Dim lstGrants As List(Of String) = funcLocalQueryList(pub_MySQL_DatabaseVerbinding, "SHOW GRANTS FOR CURRENT_USER()", "mod_Database.DoCheckMySQLUserPrivileges")
        Dim blGrantOption As Boolean
        Dim lstPrivileges As List(Of String) = funcLocalGrantedPrivileges(lstGrants, strDatabaseName, blGrantOption)
        If lstPrivileges.Contains("ALL PRIVILEGES") OrElse lstPrivileges.Contains("ALL") Then Return True
        For Each strNeeded As String In {"ALTER", "CREATE", "DROP", "INDEX"}
            If Not lstPrivileges.Contains(strNeeded) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Checks the administrator account of cn: 0 = may create databases and users, 1 = no connection
    ''' with these details, 2 = connected, but without those rights.
    ''' </summary>
    Public Function DoCheckMySQLAdminPrivileges(ByVal cn As MySqlConnection, ByVal strAdminUser As String) As Short
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                cn.Close()
            End If
        Catch ex As Exception
            WriteToLog("", "mod_Database.DoCheckMySQLAdminPrivileges", 0, "EXCEPTION: " & ex.Message & "; user " & strAdminUser, True)
            Return 1
        End Try

        Dim lstGrants As List(Of String) = funcLocalQueryList(cn, "SHOW GRANTS FOR CURRENT_USER()", "mod_Database.DoCheckMySQLAdminPrivileges")
        Dim blGrantOption As Boolean
        Dim lstPrivileges As List(Of String) = funcLocalGrantedPrivileges(lstGrants, "", blGrantOption)
        Dim blAll As Boolean = lstPrivileges.Contains("ALL PRIVILEGES") OrElse lstPrivileges.Contains("ALL")
        If blGrantOption AndAlso (blAll OrElse (lstPrivileges.Contains("CREATE") AndAlso lstPrivileges.Contains("CREATE USER"))) Then Return 0
        Return 2
    End Function

    ''' <summary>
    ''' True when strDatabaseName is a usable name (letters, digits and _ , at most 64) for a new
    ''' database that does not exist yet on the server of cn.
    ''' </summary>
    Public Function DoCheckDatabaseName(ByVal strDatabaseType As String, ByVal strDatabaseName As String, ByVal cn As MySqlConnection) As Boolean
        If Not System.Text.RegularExpressions.Regex.IsMatch(NZ_str(strDatabaseName, ""), "^[A-Za-z0-9_]{1,64}$") Then Return False
        Dim lstFound As List(Of String) = funcLocalQueryList(cn, "SELECT SCHEMA_NAME FROM information_schema.SCHEMATA WHERE SCHEMA_NAME = @Name", "mod_Database.DoCheckDatabaseName", New MySqlParameter("@Name", strDatabaseName))
        Return lstFound.Count = 0
    End Function

    ''' <summary>
    ''' True when the server of cn offers the InnoDB engine that the music database uses.
    ''' </summary>
    Public Function DoCheckMySQLEngines(ByVal strDatabaseType As String, ByVal cn As MySqlConnection) As Boolean
        Dim lstSupport As List(Of String) = funcLocalQueryList(cn, "SELECT SUPPORT FROM information_schema.ENGINES WHERE ENGINE = 'InnoDB'", "mod_Database.DoCheckMySQLEngines")
        Return lstSupport.Count > 0 AndAlso (UCase(lstSupport(0)) = "YES" OrElse UCase(lstSupport(0)) = "DEFAULT")
    End Function

    ' ===========================================================================================
    ' Creating a database and its users
    ' ===========================================================================================

    Private Sub subLocalProgress(ByVal pgbProgress As ProgressBar)
        If pgbProgress Is Nothing Then Exit Sub
        If pgbProgress.Value < pgbProgress.Maximum Then pgbProgress.Value += 1
        pgbProgress.Refresh()
    End Sub

    ''' <summary>
    ''' Creates database strDatabaseName on the server of cn with all tables of version 45, the
    ''' version and text-editor font rows in TBL_018 and the roles in TBL_026, advancing
    ''' pgbProgress by one step per table.
    ''' </summary>
    Public Function DoCreateMySQLDatabase(ByVal strDatabaseName As String, ByVal pgbProgress As ProgressBar, ByVal cn As MySqlConnection) As Boolean
        Dim blOpened As Boolean = False
        Dim strSQL As String = ""
        Dim stpWatch As Stopwatch = Stopwatch.StartNew()
        Try
            blOpened = funcLocalOpen(cn)
            Dim strDatabaseBefore As String = cn.Database

            strSQL = "CREATE DATABASE " & funcLocalQuoteName(strDatabaseName) & " CHARACTER SET utf8"
            Using cmd As New MySqlCommand(strSQL, cn)
                cmd.ExecuteNonQuery()
            End Using
            subLocalProgress(pgbProgress)

            cn.ChangeDatabase(strDatabaseName)
            For Each strCreate As String In arrCreateTablesMySQL
                strSQL = strCreate
                Using cmd As New MySqlCommand(strSQL, cn)
                    cmd.ExecuteNonQuery()
                End Using
                subLocalProgress(pgbProgress)
                Application.DoEvents()
            Next

            ' The text editor's font and size start at the values the program falls back to.
            strSQL = "INSERT INTO TBL_018 ( ITEM, ITEM_VALUE ) VALUES ( 'DB_VERSION', @Version ), ( 'TxtEditor_Font', @Font ), ( 'TxtEditor_FontSize', @FontSize )"
            Using cmd As New MySqlCommand(strSQL, cn)
                cmd.Parameters.AddWithValue("@Version", intDBVersie.ToString)
                cmd.Parameters.AddWithValue("@Font", "Times New Roman")
                cmd.Parameters.AddWithValue("@FontSize", "8")
                cmd.ExecuteNonQuery()
            End Using

            ' No window adds a role, so a new database starts with a short list for the credits.
            strSQL = "INSERT INTO TBL_026 ( ROL_ID, ROL ) VALUES ( @RolID, @Rol )"
            Dim arrRoles As String() = {"Zang", "Gitaar", "Basgitaar", "Drums", "Toetsen", "Producer", "Componist", "Tekstschrijver"}
            For intRol As Integer = 0 To arrRoles.Length - 1
                Using cmd As New MySqlCommand(strSQL, cn)
                    cmd.Parameters.AddWithValue("@RolID", intRol + 1)
                    cmd.Parameters.AddWithValue("@Rol", arrRoles(intRol))
                    cmd.ExecuteNonQuery()
                End Using
            Next
            subLocalProgress(pgbProgress)

            If Not blOpened AndAlso strDatabaseBefore <> "" Then cn.ChangeDatabase(strDatabaseBefore)

            WriteToLog("", "mod_Database.DoCreateMySQLDatabase", stpWatch.ElapsedMilliseconds, "MySQL database " & strDatabaseName & " created.", False)
            If pgbProgress IsNot Nothing Then pgbProgress.Value = pgbProgress.Maximum
            Return True
        Catch ex As Exception
            WriteToLog("SQL", "mod_Database.DoCreateMySQLDatabase", stpWatch.ElapsedMilliseconds, "EXCEPTION: " & ex.Message & "; SQL-statement: " & strSQL, True)
            Return False
        Finally
            subLocalClose(cn, blOpened)
        End Try
    End Function

    ''' <summary>
    ''' Fills cbUsers with the user names of the server of cn.
    ''' </summary>
    Public Sub GetMySQLUsers(ByVal cn As MySqlConnection, ByVal cbUsers As ComboBox)
        For Each strUser As String In funcLocalQueryList(cn, "SELECT DISTINCT User FROM mysql.user WHERE User <> '' ORDER BY User", "mod_Database.GetMySQLUsers")
            cbUsers.Items.Add(strUser)
        Next
    End Sub

    ''' <summary>
    ''' True when no user named strUser exists yet on the server of cn (False = the name is taken).
    ''' </summary>
    Public Function DoCheckMySQLUser(ByVal strUser As String, ByVal cn As MySqlConnection) As Boolean
        Return funcLocalQueryList(cn, "SELECT User FROM mysql.user WHERE User = @User", "mod_Database.DoCheckMySQLUser", New MySqlParameter("@User", strUser)).Count = 0
    End Function

    ''' <summary>
    ''' Creates MySQL user strUser (any host) with password strPassword on the server of cn; the
    ''' database is authorized afterwards with DoAuthorizeMySQLUser.
    ''' </summary>
    Public Function DoAddNewMySQLUser(ByVal strUser As String, ByVal strPassword As String, ByVal strDatabaseName As String, ByVal cn As MySqlConnection) As Boolean
        Return funcLocalExecute(cn, "CREATE USER " & funcLocalAccount(strUser, "%") & " IDENTIFIED BY '" & MySqlHelper.EscapeString(strPassword) & "'", "mod_Database.DoAddNewMySQLUser")
    End Function

    ''' <summary>
    ''' Gives strUser all privileges on database strDatabaseName.
    ''' </summary>
    Public Function DoAuthorizeMySQLUser(ByVal strUser As String, ByVal strDatabaseName As String, ByVal cn As MySqlConnection) As Boolean
        Dim blResult As Boolean = True
        For Each strHost As String In funcLocalUserHosts(strUser, cn)
            blResult = funcLocalExecute(cn, "GRANT ALL PRIVILEGES ON " & funcLocalQuoteName(strDatabaseName) & ".* TO " & funcLocalAccount(strUser, strHost), "mod_Database.DoAuthorizeMySQLUser") AndAlso blResult
        Next
        Return blResult
    End Function

    ''' <summary>
    ''' Takes all privileges on database strDatabaseName away from strUser.
    ''' </summary>
    Public Function RevokeMySQLPrivileges(ByVal strUser As String, ByVal strDatabaseName As String, ByVal cn As MySqlConnection) As Boolean
        Dim blResult As Boolean = True
        For Each strHost As String In funcLocalUserHosts(strUser, cn)
            blResult = funcLocalExecute(cn, "REVOKE ALL PRIVILEGES ON " & funcLocalQuoteName(strDatabaseName) & ".* FROM " & funcLocalAccount(strUser, strHost), "mod_Database.RevokeMySQLPrivileges") AndAlso blResult
        Next
        Return blResult
    End Function

    ''' <summary>
    ''' Drops database strDatabaseName from the server of cn.
    ''' </summary>
    Public Function DropHostedMySQLDatabase(ByVal strDatabaseName As String, ByVal cn As MySqlConnection) As Boolean
        Return funcLocalExecute(cn, "DROP DATABASE " & funcLocalQuoteName(strDatabaseName), "mod_Database.DropHostedMySQLDatabase")
    End Function

    ''' <summary>
    ''' Runs strSQL on the server of cn.
    ''' </summary>
    Public Sub ExecuteSQL(ByVal strSQL As String, ByVal cn As MySqlConnection)
        funcLocalExecute(cn, strSQL, "mod_Database.ExecuteSQL")
    End Sub

    ''' <summary>
    ''' Size of the current database in MB: the Access file, or the data and indexes of the MySQL
    ''' database.
    ''' </summary>
    Public Function GetDatabaseSize() As Single
        Try
            If pub_DB_Server_Type = "MDB" Then
                Return CSng(FileLen(pub_DB_ConnectionString) / 1048576)
            ElseIf pub_DB_Server_Type = "MySQL" Then
                Using cmd As New MySqlCommand("SELECT IFNULL(SUM(DATA_LENGTH + INDEX_LENGTH), 0) FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE()", pub_MySQL_DatabaseVerbinding)
                    Return CSng(CDbl(cmd.ExecuteScalar()) / 1048576)
                End Using
            End If
        Catch ex As Exception
            WriteToLog("", "mod_Database.GetDatabaseSize", 0, "EXCEPTION: " & ex.Message, True)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' File name of a new backup zip of an Access database: "BU0" (.mdb) or "BU2" (.accdb) and the
    ''' time, as the backup list of Frm_351 reads them back.
    ''' </summary>
    Public Function GetBackupBestandsNaam() As String
        Dim strPrefix As String = If(funcCheckAccessToBeMigratedToAccess2k16(pub_DB_ConnectionString), "BU0", "BU2")
        Return strPrefix & Now.ToString("yyyyMMddHHmmss") & ".zip"
    End Function

    ' ===========================================================================================
    ' Hosted ("cloud") databases
    ' ===========================================================================================

    ''' <summary>
    ''' Connection to the hosted MySQL server with its administrator account.
    ''' </summary>
    Private Function funcLocalHostedAdminConnection() As MySqlConnection
        Dim csbConnection As New MySqlConnectionStringBuilder With {
            .Server = If(strGlobalCloudServerIPAddress <> "", strGlobalCloudServerIPAddress, strGlobalHostedMySQLHostName),
            .Port = CUInt(strGlobalHostedMySQLPort),
            .Database = "mysql",
            .UserID = strGlobalHostedMySQLSysAdminUserName,
            .Password = strGlobalHostedMySQLSysAdminPassword,
            .Pooling = False}
        Return New MySqlConnection(csbConnection.ConnectionString)
    End Function

    Private Function funcLocalAccountsConnection() As MySqlConnection
        Return New MySqlConnection(CStr(strAccountsServerConnectionString))
    End Function

    ''' <summary>
    ''' Number of hosted databases registered for an account (e-mail address).
    ''' </summary>
    Public Function CountOfHostedDatabases(ByVal strEmail As String) As Integer
        Using cn As MySqlConnection = funcLocalAccountsConnection()
            Return funcLocalQueryList(cn, "SELECT DATABASE_NAME FROM TBL_DATABASES WHERE EMAILADRES = @Email", "mod_Database.CountOfHostedDatabases", New MySqlParameter("@Email", strEmail)).Count
        End Using
    End Function

    ''' <summary>
    ''' MySQL user of a hosted database, found with the account's e-mail address and password hash;
    ''' "" when it is not registered.
    ''' </summary>
    Public Function GetHostedMySQLDatabaseUserName(ByVal strEmail As String, ByVal strPasswordHash As String, ByVal strDatabaseName As String) As String
        Using cn As MySqlConnection = funcLocalAccountsConnection()
            Dim lstUsers As List(Of String) = funcLocalQueryList(cn, "SELECT DATABASE_USER FROM TBL_DATABASES WHERE EMAILADRES = @Email AND DATABASE_PASSWORD_HASH = @PasswordHash AND DATABASE_NAME = @DatabaseName",
                                                                 "mod_Database.GetHostedMySQLDatabaseUserName", New MySqlParameter("@Email", strEmail), New MySqlParameter("@PasswordHash", strPasswordHash), New MySqlParameter("@DatabaseName", strDatabaseName))
            If lstUsers.Count = 0 Then Return ""
            Return lstUsers(0)
        End Using
    End Function

    ''' <summary>
    ''' Fills cbDatabases with the hosted databases of an account (e-mail address and password hash).
    ''' </summary>
    Public Sub SubGetHostedMySQLDatabases(ByVal strEmail As String, ByVal strPasswordHash As String, ByVal cbDatabases As ComboBox)
        Using cn As MySqlConnection = funcLocalAccountsConnection()
            For Each strDatabase As String In funcLocalQueryList(cn, "SELECT DATABASE_NAME FROM TBL_DATABASES WHERE EMAILADRES = @Email AND DATABASE_PASSWORD_HASH = @PasswordHash ORDER BY DATABASE_NAME",
                                                                 "mod_Database.SubGetHostedMySQLDatabases", New MySqlParameter("@Email", strEmail), New MySqlParameter("@PasswordHash", strPasswordHash))
                cbDatabases.Items.Add(strDatabase)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' After opening a hosted database: stores the hash of its password and the moment of use in
    ''' TBL_DATABASES for its MySQL user.
    ''' </summary>
    Public Sub subHashCloudDatabasePassword(ByVal strUser As String, ByVal strPassword As String)
        If Not blGlobalHostedMySQLIsUsed Then Exit Sub
        Using cn As MySqlConnection = funcLocalAccountsConnection()
            funcLocalExecute(cn, "UPDATE TBL_DATABASES SET DATABASE_PASSWORD_HASH = @PasswordHash, DATABASE_LAST_USED = NOW() WHERE DATABASE_USER = @User",
                             "mod_Database.subHashCloudDatabasePassword",
                             New MySqlParameter("@PasswordHash", AccountFunctions.ModAccount.funcConvertPasswordFromPlaintextToHash(NZ_str(strPassword, ""))), New MySqlParameter("@User", strUser))
        End Using
    End Sub

    ''' <summary>
    ''' Gives the user of a hosted database the DROP and INDEX privileges that the upgrades need, with
    ''' the administrator account of the hosted server.
    ''' </summary>
    Public Sub subAddPrivilegeDROPandINDEX(ByVal strDatabaseName As String, ByVal strUser As String)
        Using cn As MySqlConnection = funcLocalHostedAdminConnection()
            For Each strHost As String In funcLocalUserHosts(strUser, cn)
                funcLocalExecute(cn, "GRANT DROP, INDEX ON " & funcLocalQuoteName(strDatabaseName) & ".* TO " & funcLocalAccount(strUser, strHost), "mod_Database.subAddPrivilegeDROPandINDEX")
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A new, unused database name on the server of cn.
    ''' </summary>
    Public Function GetHostedMySQLDatabaseName(ByVal cn As MySqlConnection) As String
        Dim strName As String
        Do
            strName = "md_" & Guid.NewGuid.ToString("N").Substring(0, 16)
        Loop Until funcLocalQueryList(cn, "SELECT SCHEMA_NAME FROM information_schema.SCHEMATA WHERE SCHEMA_NAME = @Name", "mod_Database.GetHostedMySQLDatabaseName", New MySqlParameter("@Name", strName)).Count = 0
        Return strName
    End Function

    ''' <summary>
    ''' A new, unused MySQL user name on the server of cn for a database of account strEmail.
    ''' </summary>
    Public Function GetHostedMySQLDatabaseNewUserName(ByVal strEmail As String, ByVal cn As MySqlConnection) As String
        Dim strName As String
        Do
            strName = "mdu_" & Guid.NewGuid.ToString("N").Substring(0, 12)
        Loop Until DoCheckMySQLUser(strName, cn)
        Return strName
    End Function

    ''' <summary>
    ''' Creates the MySQL user of a new hosted database.
    ''' </summary>
    Public Function CreateHostedMySQLUser(ByVal strUser As String, ByVal strPassword As String, ByVal cn As MySqlConnection) As Boolean
        Return DoAddNewMySQLUser(strUser, strPassword, "", cn)
    End Function

    ''' <summary>
    ''' Registers ("ADD") or removes ("DELETE") a hosted database of an account in TBL_DATABASES.
    ''' </summary>
    Public Function AddHostedUserToDatabasesTable(ByVal strEmail As String, ByVal strDatabaseName As String, ByVal strDatabaseUser As String, ByVal strPasswordHash As String, ByVal strAction As String) As Boolean
        Using cn As MySqlConnection = funcLocalAccountsConnection()
            Select Case UCase(strAction)
                Case "ADD"
                    Return funcLocalExecute(cn, "INSERT INTO TBL_DATABASES (EMAILADRES, DATABASE_NAME, DATABASE_USER, DATABASE_PASSWORD_HASH, DATABASE_CREATED) VALUES (@Email, @DatabaseName, @User, @PasswordHash, NOW())",
                                            "mod_Database.AddHostedUserToDatabasesTable",
                                            New MySqlParameter("@Email", strEmail), New MySqlParameter("@DatabaseName", strDatabaseName), New MySqlParameter("@User", strDatabaseUser), New MySqlParameter("@PasswordHash", strPasswordHash))
                Case "DELETE"
                    Return funcLocalExecute(cn, "DELETE FROM TBL_DATABASES WHERE EMAILADRES = @Email AND DATABASE_NAME = @DatabaseName",
                                            "mod_Database.AddHostedUserToDatabasesTable",
                                            New MySqlParameter("@Email", strEmail), New MySqlParameter("@DatabaseName", strDatabaseName))
            End Select
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Removes the MySQL user of a dropped hosted database, with the administrator account.
    ''' </summary>
    Public Function funcDeleteCloudDatabaseUser(ByVal strUser As String) As Boolean
        Using cn As MySqlConnection = funcLocalHostedAdminConnection()
            Dim blResult As Boolean = True
            For Each strHost As String In funcLocalUserHosts(strUser, cn)
                blResult = funcLocalExecute(cn, "DROP USER " & funcLocalAccount(strUser, strHost), "mod_Database.funcDeleteCloudDatabaseUser") AndAlso blResult
            Next
            Return blResult
        End Using
    End Function

End Module
