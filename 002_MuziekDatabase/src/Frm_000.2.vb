Imports System.IO
Imports System.Net
Imports Un4seen.Bass
Imports MuziekDatabase.AccountFunctions
Imports MuziekDatabase.AccountFunctions.ModAccount
Imports MuziekDatabase.MuziekDatabase.Functions
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_000
    Inherits Form

    ' ================================================================================================================================================
    ' Bij Shown
    Private Sub Frm_000_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Starts True so that the unexpected-shutdown notice at the end appears only when the
        ' closing check actually ran on a normal start and returned False. The maintenance and
        ' no-access paths leave it True.
        Dim blLocalCheckClosingApp As Boolean = True
        ' Account state found at this start-up. The chain below may replace it with the saved
        ' status, and the later Select Case acts on its final value. mdaGlobalAccountState carries
        ' the state to the rest of the application.
        Dim mdaTempAccountState As MuziekDatabaseAccount.AccountState
        ' Set only in the SERVER_ERROR fallback further down. When True, the account panel of the
        ' status strip is coloured green near the end of the method.
        Dim blLocalAccountIsActivated As Boolean = False
        ' Becomes True only when the trial reminder form opens as an MDI child. That blocks the
        ' database-creation menu later, which otherwise runs whenever no database connection was
        ' made.
        Dim blAutoReminderFormIsShown As Boolean = False
#Region "Ophalen serveradres"
        ' Writes a start-up entry to the general log, stamped with the elapsed milliseconds of the
        ' shared stopwatch swX.
        WriteToLog(String.Empty, "General", swX.ElapsedMilliseconds, "MuziekDatabase version: 9.5.2.2; release date: 09-03-2024.", False)

        ' Schema version read from the opened database. The branches below treat 45 as current, 9
        ' through 44 as upgradable, and anything below 9 or above 45 as an error that leaves the
        ' database unconnected.
        Dim intDBVersion As Short

        ' Bepaal adres van CloudServer
        If strGlobalHostedMySQLHostName = "db-server.example" Then
            ' The host is resolved to an IP address only for the hosted server name. A successful
            ' resolution is what marks the port as open. A failed one leaves an empty address and
            ' blPortIsOpen False, which later ends start-up with the no-access message. For any
            ' other host name, blPortIsOpen keeps whatever value it already had.
            Dim ipaddressTempIP As IPAddress = funcConvertURLToIP(strGlobalHostedMySQLHostName, CInt(strGlobalHostedMySQLPort), "clouddatabase")
            If Not IsNothing(ipaddressTempIP) Then
                ' The resolved address is kept in a shared global so the MySQL open call further
                ' down can receive it as well.
                strGlobalCloudServerIPAddress = ipaddressTempIP.ToString
                blPortIsOpen = True
            Else
                strGlobalCloudServerIPAddress = ""
                blPortIsOpen = False
            End If

            ' The accounts connection string uses the resolved IP address rather than the host
            ' name. When resolution failed, the Data Source part is empty. Pooling is switched
            ' off, and the port comes from the same global as the resolution call.
            strAccountsServerConnectionString = $"Database=DB_MD_MGMT;Data Source={strGlobalCloudServerIPAddress};User Id=md_client;Password=YOUR_ACCOUNTS_DB_PASSWORD" & ";Port=" & strGlobalHostedMySQLPort & ";Pooling=false;"

        Else
            ' For a different host name, the name itself becomes the Data Source and no resolution
            ' takes place, so blPortIsOpen is not touched here.
            strAccountsServerConnectionString = $"Database=DB_MD_MGMT;Data Source={strGlobalHostedMySQLHostName};User Id=md_client;Password=YOUR_ACCOUNTS_DB_PASSWORD" & ";Port=" & strGlobalHostedMySQLPort & ";Pooling=false;"
        End If

        ' Bepaal adres van nieuws
        If strTempNewsServerAddress = strGlobalHostedMySQLHostName Then
            ' When news is served from the same host as the accounts database, that host name is
            ' used directly together with the separate news port.
            strNewsServerConnectionString = "Database=DB_NEWS;Data Source=" & strGlobalHostedMySQLHostName & ";User Id=md_app_user;Password=YOUR_NEWS_DB_PASSWORD" & ";Port=" & strTempNewsServerPort & ";Pooling=false;"
        Else
            If strTempNewsServerAddress = "db-server.example" Then
                ' Same resolution as for the accounts server. A failure here only empties the news
                ' address and has no effect on blPortIsOpen, so start-up continues without
                ' reachable news.
                Dim ipaddressTempNewsServer = funcConvertURLToIP(strTempNewsServerAddress, CInt(strTempNewsServerPort), "news")
                If Not IsNothing(ipaddressTempNewsServer) Then
                    strNewsServerIPAddress = ipaddressTempNewsServer.ToString
                Else
                    strNewsServerIPAddress = ""
                End If

                strNewsServerConnectionString = "Database=DB_NEWS;Data Source=" & strNewsServerIPAddress & ";User Id=md_app_user;Password=YOUR_NEWS_DB_PASSWORD" & ";Port=" & strTempNewsServerPort & ";Pooling=false;"
            Else
                ' Any other news host is used by name, without resolution.
                strNewsServerConnectionString = "Database=DB_NEWS;Data Source=" & strTempNewsServerAddress & ";User Id=md_app_user;Password=YOUR_NEWS_DB_PASSWORD" & ";Port=" & strTempNewsServerPort & ";Pooling=false;"

            End If
        End If
#End Region

#Region "Bepaal tijd en check maintenance"
        ' Current time used for the maintenance lookup and the session start. The shared skip flag
        ' is passed through to the helper.
        Dim dtNow As Date = funcLocalGetInternetTime(blGlobalSkipInternetTime)

        ' The literal is the zero Date value. When that value comes back, the maintenance lookup
        ' is skipped and cmiMaintenance keeps whatever it held before, which decides the next If.
        If dtNow <> "#1/1/0001 12:00:00 AM#" Then
            cmiMaintenance = funcLocalGetMaintenanceItems(dtNow)
        Else

        End If

        If Not IsNothing(cmiMaintenance) Then

            ' Start and end are converted with the local time zone and shown as hours and minutes
            ' in every maintenance message below.
            Dim strDatetimeStart = Format(TimeZone.CurrentTimeZone.ToLocalTime(cmiMaintenance.DatetimeStart), "HH:mm")
            Dim strDateTimeEnd = Format(TimeZone.CurrentTimeZone.ToLocalTime(cmiMaintenance.DateTimeEnd), "HH:mm")

            ' During running maintenance, the server's own message is preferred, with a generic
            ' text naming the end time as fallback. The close flag is then set so start-up stops
            ' at the check further down.
            If cmiMaintenance.IsBeingExecuted = True Then

                If cmiMaintenance.Message.Length > 0 Then
                    CustomMessagebox("Werkzaamheden MuziekDatabase", Me, cmiMaintenance.Message, enumButtonType.TypeOK, enumIconType.TypeInformation)
                Else
                    CustomMessagebox("Werkzaamheden MuziekDatabase", Me, "Er worden werkzaamheden uitgevoerd op de servers van MuziekDatabase waardoor je nu even geen gebruik kunt maken van MuziekDatabase." & vbCrLf & vbCrLf & "De werkzaamheden duren tot " & strDateTimeEnd & " uur.", enumButtonType.TypeOK, enumIconType.TypeInformation)
                End If

                blCloseAppDueToMaintenance = True
            Else
                ' Melding op dag van de werkzaamheden

                If DateDiff(DateInterval.Minute, dtNow, cmiMaintenance.DatetimeStart) <= 15 Then
                    ' Scheduled maintenance gets the last reminder at most 15 minutes before the
                    ' start, the announcement at most 4 hours before, and no notice otherwise. For
                    ' a start at 14:00: now 13:50 gives 10 minutes and the reminder; now 11:00
                    ' gives 180 minutes and 3 hours and the announcement; now 08:00 gives 6 hours
                    ' and nothing. A start already passed gives a negative difference and
                    ' therefore also the reminder.
                    CustomMessagebox("Werkzaamheden MuziekDatabase", Me, "Er zijn werkzaamheden gepland aan de servers van MuziekDatabase van " & strDatetimeStart & " uur tot " & strDateTimeEnd & " uur." & vbCrLf & vbCrLf & "We adviseren je om voor " & strDatetimeStart & " uur MuziekDatabase af te sluiten.", enumButtonType.TypeOK, enumIconType.TypeInformation)
                    ' Shared flag recording that the last reminder has been shown.
                    blReminderMaintanceShown = True
                ElseIf DateDiff(DateInterval.Hour, dtNow, cmiMaintenance.DatetimeStart) <= 4 Then
                    CustomMessagebox("Werkzaamheden MuziekDatabase", Me, "Er zijn werkzaamheden gepland aan de servers van MuziekDatabase van " & strDatetimeStart & " uur tot " & strDateTimeEnd & " uur." & vbCrLf & vbCrLf & "We adviseren je om voor " & strDatetimeStart & " uur MuziekDatabase af te sluiten. 15 minuten voor aanvang van de werkzaamheden krijg je nog een herinnering.", enumButtonType.TypeOK, enumIconType.TypeInformation)
                    ' Shared flag recording that the announcement has been shown.
                    blAnnouncementMaintanceShown = True
                Else

                    ' Geen aankondiging
                End If

            End If
        Else

        End If

#End Region

        ' The command-line switch overrides the resolution result, so start-up continues even when
        ' the accounts host could not be resolved.
        If blCommandLineArgumentSkipPortCheck = True Then
            blPortIsOpen = True
        Else

        End If

        ' Maintenance is checked before connectivity, so only the maintenance message appears
        ' while works are running. Close is requested from inside Shown, and the lines after this
        ' If still run, including enabling the uptime timer.
        If blCloseAppDueToMaintenance = True Then
            Close()
        ElseIf blPortIsOpen = False Then
            ' Let op: onderstaande foutmelding komt ook als je offline bent.
            CustomMessagebox("MuziekDatabase", Me, "Je systeem heeft geen toegang tot de accountserver. Mogelijk heb je geen internetverbinding, blokkeert een firewall de verbinding of is er sprake van een proxy-server." & vbCrLf & vbCrLf & "MuziekDatabase wordt nu afgesloten.", enumButtonType.TypeOK, enumIconType.TypeError)
            ' No access to the accounts server ends start-up after the error message. None of the
            ' settings, account or database steps in the Else branch run.
            Close()
        Else

            ' Bepaal het cursor gedrag
            Me.Cursor = Cursors.WaitCursor
            ' Start moment on the local clock. It is separate from the session start below, which
            ' prefers internet time.
            dtAppStarted = Now

            Text = "MuziekDatabase 2024"
            blUpgrading = False

            ' Lees windows gebruikersnaam uit
            strWindowsUser = Environment.UserName
            ' Machine name, later passed to the session log.
            strHostnameCurrentSystem = Dns.GetHostName()

            ' Controle eerste run
            If My.Settings.app_first_run = True Then
                ' Upgrade is the standard settings call that copies user settings from a
                ' previously installed version. Clearing the flag and saving makes this happen
                ' only on the first run.
                My.Settings.Upgrade()
                My.Settings.app_first_run = False
                My.Settings.Save()
            Else

            End If

            ' The fixed date literal is treated as "no installation date yet". The first start
            ' replaces it with today, and every trial-period check below counts days from this
            ' saved value.
            If My.Settings.app_installation_date = #11/1/2008# Then
                My.Settings.app_installation_date = Now.Date
                My.Settings.Save()
            Else

            End If

            ' Bepaal PC_ID
            Dim strPCIdentifier As String = ""
            ' Machine identifier, passed to the session log.
            strPCIdentifier = GetPC_Identifier()

            ' Full operating system name, passed to the session log in the position after the host
            ' name.
            Dim strTempHostname As String = My.Computer.Info.OSFullName

            ' Initialiseereen wachtwoord-hash
            subLocalReInitializePasswordHashOnServer(My.Settings.acc_username,
                                      My.Settings.acc_password,
                                      My.Settings.acc_password_hash,
                                      My.Settings.acc_verification_key)

            ' After the server-side hash step, a missing local hash is derived from the stored
            ' password and saved. This way the account checks, session log and reminder resets
            ' below get a hash whenever a password is stored. When both settings are empty, the
            ' hash stays empty.
            If My.Settings.acc_password_hash.Length > 0 Then
                ' We zien hier:
                ' acc_password bevat een versleuteld wachtwoord
                ' acc_password_hash bevat de hash van het wachtwoord (niet versleuteld)
                ' In lokaal settings slechts hash voor acc_password.

            ElseIf My.Settings.acc_password.Length > 0 Then
                My.Settings.acc_password_hash = funcConvertPasswordFromPlaintextToHash(My.Settings.acc_password)
                My.Settings.Save()
            End If

            ' Controleer of de app de vorige keer goed is afgesloten
            ' Zie hiervoor ook Form 000.Form_Unload
            blLocalCheckClosingApp = funcLocalCheckCorrectlyClosedApp(My.Settings.acc_verification_key)

            ' A command-line switch skips session logging entirely. strSessionID then stays
            ' unchanged and no location lookup is made.
            If blCommandLineArgumentSkipAppLogging = False Then

                ' A fresh GUID for each start identifies this session in the log.
                strSessionID = Guid.NewGuid.ToString

                Dim clsSessionDetails As New ns_Functions.classSessionDetails
                ' Location details come from a geolocation service using the shared API key. The
                ' new instance created on the previous line is replaced by this result, and its
                ' fields fill the last six log arguments.
                clsSessionDetails = funcGetIPAndLocationDetails(Mod_variabelen.strGlobalIPGeolocationAPIKey)

                ' Internet time is preferred for the session start, converted to local time. With
                ' the zero Date, the local clock is used instead. The start is passed both as a
                ' dd-MM-yyyy HH:mm:ss string and as a Date.
                If dtNow <> "#1/1/0001 12:00:00 AM#" Then
                    dtSessionStart = TimeZone.CurrentTimeZone.ToLocalTime(dtNow)
                Else
                    dtSessionStart = Now
                End If
                ' Log start of session
                subLogApplicationSessionStart(My.Settings.acc_username,
                                              My.Settings.acc_password_hash,
                                              My.Settings.acc_verification_key,
                                              Format(dtSessionStart, "dd-MM-yyyy HH:mm:ss"),
                                              strPCIdentifier,
                                              strHostnameCurrentSystem,
                                              strTempHostname,
                                              "2024.1.1",
                                              My.Settings.db_hosted_mysqldatabase,
                                              My.Settings.db_databasename,
                                              strSessionID,
                                              dtSessionStart,
                                              clsSessionDetails.IPAddress,
                                              clsSessionDetails.ISP,
                                              clsSessionDetails.Country,
                                              clsSessionDetails.City,
                                              clsSessionDetails.Latitude,
                                              clsSessionDetails.Longtitude)

            End If

            ' The current application token pair is saved to the settings before any Discogs
            ' values are read. What is stored here is therefore the pair as it was before the
            ' in-memory override a few lines down.
            My.Settings.oauth_token = strMuziekDatabaseToken
            My.Settings.oauth_token_secret = strMuziekDatabaseTokenSecret
            My.Settings.Save()

            ' Discogs credentials and the authorised flag are loaded into globals. The identity
            ' check near the end decides whether they remain valid.
            strDiscogsUserToken = My.Settings.discogs_account_token
            strDiscogsUserTokenSecret = My.Settings.discogs_account_token_secret
            blGlobalDiscogsAuthorizedForAccount = My.Settings.discogs_account_valid
            strGlobalDiscogsUserName = My.Settings.discogs_account_username

            ' Bestaande sessie gevonden voor Discogs-account
            If My.Settings.discogs_account_token.Length <> 0 And
                My.Settings.discogs_account_token_secret.Length <> 0 And
                blGlobalDiscogsAuthorizedForAccount = True Then

                ' Overnemen van Discogs accountgegevens
                strMuziekDatabaseToken = My.Settings.discogs_account_token
                ' When both stored Discogs tokens are non-empty and the account is authorised, the
                ' Discogs pair replaces the application token pair in memory only. The settings
                ' keep the values saved above.
                strMuziekDatabaseTokenSecret = My.Settings.discogs_account_token_secret
            Else

            End If

            ' Without a stored server type, no database is opened and blConnectStatus becomes
            ' False. That later leads to the database-creation menu unless the trial reminder is
            ' showing.
            If IsDBNull(My.Settings("db_server_type")) Then
                ' Niet gevonden
                blConnectStatus = False
            Else
                ' Controleren database versie
                If My.Settings.db_server_type = "MDB" Then

                    ' Het testen van de connectie gebeurt nu al in Business Layer
                    If funcOpenConnectionWithDatabase("MDB", My.Settings.db_connectionstring, CStr(""), CStr(""), CStr(""), CStr(""), CStr(""), CStr(""), Me) Then
                        ' The file format is checked only after a successful open. Failure of
                        ' either step reports through ErrorHandling and leaves the database
                        ' unconnected.
                        If Check_DB_Format(My.Settings.db_server_type) Then

                            ' For a local file database only the type, connection string and
                            ' derived name are kept. Host, port, user and password are emptied and
                            ' the hosted flag is cleared, so the shared pub_DB globals describe
                            ' only the file.
                            pub_DB_Server_Type = My.Settings.db_server_type
                            pub_DB_ConnectionString = My.Settings("db_connectionstring")
                            pub_DB_Host = ""
                            pub_DB_Port = ""
                            pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)
                            pub_DB_User = ""
                            pub_DB_Password = ""
                            blGlobalHostedMySQLIsUsed = False

                            ' Controleer of de database geimporteerd moet worden
                            Dim blImportPossible As Boolean = funcCheckAccessToBeMigratedToAccess2k16(pub_DB_ConnectionString)

                            ' Zojuist alles opgezet; database bestaat en is geopend.
                            blConnectStatus = True

                            ' blConnectStatus is already True when the version is read. Only the
                            ' failure branches below reset it to False.
                            intDBVersion = Get_DB_Version(pub_DB_Server_Type)

                            ' For the current version, the dialog is shown only when the earlier
                            ' check reported that the file can be migrated. Otherwise nothing more
                            ' is done.
                            If intDBVersion = 45 Then

                                ' 45 is de actuele database
                                ' Check importverzoek
                                If blImportPossible = True Then

                                    ' Toon dialoogvenster te importeren database
                                    Me.Cursor = Cursors.Arrow
                                    ' Frm_011 receives the current version and the migrate flag.
                                    ' With OK the database is reopened under its new name. Any
                                    ' other result marks start-up for closing and clears the
                                    ' connection status.
                                    Dim frm011 As New Frm_011
                                    With frm011

                                        .intReturnCurrentDBVersion = intDBVersion
                                        .interfaceMigrateToAccess2k16 = blImportPossible
                                        .ShowDialog()
                                        If .DialogResult = DialogResult.OK Then

                                            ' The old connection is closed before the settings are
                                            ' repointed and a new connection is opened on the
                                            ' renamed file.
                                            Me.Cursor = Cursors.WaitCursor

                                            ' sluiten database
                                            pub_MDB_DatabaseVerbinding.Close()

                                            ' Configuratie hernoemde database -> maar wel een MSAccess 2013 database. Het verschil is de opzet
                                            pub_DB_ConnectionString = Path.GetDirectoryName(pub_DB_ConnectionString) & "\" & Path.GetFileNameWithoutExtension(pub_DB_ConnectionString) & ".accdb"
                                            ' The stored value is handled as a file path: the
                                            ' folder and file name are kept and only the extension
                                            ' becomes .accdb. For example, C:\Data\music.mdb
                                            ' becomes C:\Data\music.accdb. The new path is saved
                                            ' and the database name is derived again from it.
                                            My.Settings("db_connectionstring") = pub_DB_ConnectionString
                                            My.Settings.Save()
                                            pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)

                                            ' Openen opgeschoonde database
                                            funcOpenConnectionWithDatabase("MDB", pub_DB_ConnectionString, "", "", "", "", "", "", Me)

                                            ' Muziekdatabase opgeschoond verbonden
                                            Me.Cursor = Cursors.Arrow
                                        Else
                                            ' Sluit applicatie af bij mislukte upgrade
                                            CustomMessagebox("MuziekDatabase", Me, "Er is iets fout gegaan met het upgraden van je database. MuziekDatabase 2024.1.1 vereist een geüpgraded database. Je kunt eventueel de vorige versie van MuziekDatabase installeren en je oorspronkelijke database openen. " & vbCrLf &
                                                             "Neem contact op met support@mail.example voor ondersteuning.", enumButtonType.TypeOK, enumIconType.TypeError)
                                            ' The flag also used for account expiry marks that
                                            ' start-up should not continue normally. With
                                            ' blConnectStatus False, the desktop and the start-up
                                            ' form further down are not opened.
                                            blCloseDueToAccountExpiration = True
                                            blConnectStatus = False
                                        End If
                                    End With

                                Else
                                    ' Geen importverzoek; er is niets aan de hand.
                                End If

                            ElseIf (intDBVersion <= 45 And intDBVersion >= 9) Then
                                ' Bestaande database; Toon upgradeformulier
                                Me.Cursor = Cursors.Arrow
                                ' Because 45 is handled first, this branch covers versions 9
                                ' through 44. The upgrade dialog is always shown here. The
                                ' migration steps run only when the dialog returns OK and the file
                                ' can be migrated. When no migration is possible, nothing follows
                                ' the dialog, whatever it returns.
                                Dim frm011 As New Frm_011
                                With frm011
                                    .intReturnCurrentDBVersion = intDBVersion
                                    .interfaceMigrateToAccess2k16 = blImportPossible
                                    .ShowDialog()

                                    If .DialogResult = DialogResult.OK And blImportPossible = True Then

                                        Me.Cursor = Cursors.WaitCursor

                                        ' sluiten database
                                        pub_MDB_DatabaseVerbinding.Close()

                                        ' Configuratie hernoemde database -> maar wel een MSAccess 2013 database. Het verschil is de opzet
                                        pub_DB_ConnectionString = Path.GetDirectoryName(pub_DB_ConnectionString) & "\" & Path.GetFileNameWithoutExtension(pub_DB_ConnectionString) & ".accdb"
                                        My.Settings("db_connectionstring") = pub_DB_ConnectionString
                                        My.Settings.Save()
                                        pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)

                                        ' Openen opgeschoonde database
                                        funcOpenConnectionWithDatabase("MDB", pub_DB_ConnectionString, "", "", "", "", "", "", Me)

                                        ' Muziekdatabase opgeschoond verbonden
                                        Me.Cursor = Cursors.Arrow
                                    ElseIf blImportPossible = True Then
                                        ' Sluit applicatie af bij mislukte upgrade
                                        CustomMessagebox("MuziekDatabase", Me, "Er is iets fout gegaan met het upgraden van je database. MuziekDatabase 2024.1.1 vereist een geüpgraded database. Je kunt eventueel de vorige versie van MuziekDatabase installeren en je oorspronkelijke database openen. " & vbCrLf &
                                                       "Neem contact op met support@mail.example voor ondersteuning.", enumButtonType.TypeOK, enumIconType.TypeError)
                                        ' A non-OK result with a migratable file counts as a
                                        ' failed upgrade and ends in the same state as the failure
                                        ' in the current-version branch.
                                        blCloseDueToAccountExpiration = True
                                        blConnectStatus = False
                                    Else

                                    End If
                                End With

                            ElseIf intDBVersion < 9 Then
                                ' Versions below 9 and above 45 both leave the database
                                ' unconnected and report through ErrorHandling, each with its own
                                ' code.
                                Me.Cursor = Cursors.Arrow
                                blConnectStatus = False
                                ErrorHandling(30122, Text, Me, "")
                            ElseIf intDBVersion > 45 Then
                                Me.Cursor = Cursors.Arrow
                                blConnectStatus = False
                                ErrorHandling(30123, Text, Me, "")
                            End If

                        Else
                            Me.Cursor = Cursors.Arrow
                            blConnectStatus = False
                            ErrorHandling(30232, Text, Me, "")
                        End If
                    Else
                        ' When the file cannot be opened, its type and connection string are
                        ' cleared and saved. The next start then begins without a database instead
                        ' of trying the same file again.
                        Me.Cursor = Cursors.Arrow
                        blConnectStatus = False
                        ErrorHandling(30163, Text, Me, "")
                        My.Settings.db_server_type = ""
                        My.Settings.db_connectionstring = ""
                        My.Settings.Save()
                    End If
                ElseIf My.Settings.db_server_type = "MySQL" Then

                    ' Samenstellen verbindingsgegevens; verplicht voor openen database
                    If My.Settings("db_host") = "legacy-db.example" Then
                        ' A stored host equal to the first literal is rewritten to the second and
                        ' saved, before any connection values are read from the settings.
                        My.Settings("db_host") = "db-server.example"
                        My.Settings.Save()
                    Else

                    End If
                    ' MySQL connection values are copied from the settings into the shared pub_DB
                    ' globals used by the open call and later database code. The account name is
                    ' kept as the hosted friendly user name.
                    pub_DB_Host = My.Settings("db_host")
                    pub_DB_Port = My.Settings("db_port")
                    pub_DB_DatabaseName = My.Settings("db_databasename")
                    pub_DB_Password = My.Settings("db_password")
                    pub_DB_Server_Type = My.Settings("db_server_type")
                    blGlobalHostedMySQLIsUsed = My.Settings.db_hosted_mysqldatabase
                    strGlobalHostedMySQLFriendlyUserName = My.Settings.acc_username

                    ' Wijziging muziekdatabase eigen gehoste omgeving
                    If blGlobalHostedMySQLIsUsed Then
                        If My.Settings.db_hostedmysqldatabaseuser = "" Then
                            ' In the hosted environment with an empty hosted-user setting, the
                            ' user name is requested using the account name, a hash of the
                            ' database password and the database name. In every other case the
                            ' db_user setting is used.
                            pub_DB_User = GetHostedMySQLDatabaseUserName(My.Settings.acc_username, funcConvertPasswordFromPlaintextToHash(pub_DB_Password), pub_DB_DatabaseName)
                        Else
                            pub_DB_User = My.Settings.db_user
                        End If
                    Else
                        pub_DB_User = My.Settings.db_user
                    End If

                    ' The resolved cloud server address is passed in addition to host and port.
                    If funcOpenConnectionWithDatabase("MySQL", "", pub_DB_Host, pub_DB_Port, pub_DB_DatabaseName, pub_DB_User, pub_DB_Password, strGlobalCloudServerIPAddress, Me) Then
                        ' Zojuist alles opgezet; database bestaat en is geopend.
                        blConnectStatus = True

                        ' Once the open has succeeded, the version checks below run. After them
                        ' the cloud password hashing step runs, whatever version was found.
                        intDBVersion = Get_DB_Version(pub_DB_Server_Type)

                        If intDBVersion = 45 Then
                            ' 45 is de actuele database

                        ElseIf (intDBVersion <= 45 And intDBVersion >= 9) Then
                            ' For upgradable versions in the hosted environment, DROP and INDEX
                            ' rights are granted to the user first. The upgrade dialog, kept on
                            ' top, is shown only when the privilege check passes. Otherwise the
                            ' database counts as not connected.
                            If blGlobalHostedMySQLIsUsed Then
                                subAddPrivilegeDROPandINDEX(pub_DB_DatabaseName, pub_DB_User)
                            Else

                            End If

                            If DoCheckMySQLUserPrivileges(pub_DB_DatabaseName) Then
                                ' Bestaande database; Toon upgradeformulier
                                Me.Cursor = Cursors.Arrow
                                Dim frm011 As New Frm_011
                                With frm011
                                    .intReturnCurrentDBVersion = intDBVersion
                                    .interfaceMigrateToAccess2k16 = False
                                    .TopMost = True
                                    .ShowDialog()
                                End With

                            Else
                                Me.Cursor = Cursors.Arrow
                                blConnectStatus = False
                                ' Geen rechten op databasewijzigingen aanbrengen
                                ErrorHandling(30045, Text, Me, "")
                            End If


                        ElseIf intDBVersion < 9 Then
                            ' Outside the supported range, the MySQL path reports through the same
                            ' codes as the file path and leaves the database unconnected.
                            Me.Cursor = Cursors.Arrow
                            blConnectStatus = False
                            ErrorHandling(30122, Text, Me, "")
                        ElseIf intDBVersion > 45 Then
                            Me.Cursor = Cursors.Arrow
                            blConnectStatus = False
                            ErrorHandling(30123, Text, Me, "")
                        End If


                        ' MuziekDatabase eigen gehoste cloud omgeving
                        subHashCloudDatabasePassword(pub_DB_User, pub_DB_Password)
                    Else
                        ' When the MySQL open fails, every stored connection setting is cleared
                        ' and saved, so the next start begins without a database. The form
                        ' receives focus before the error is shown.
                        Me.Cursor = Cursors.Arrow
                        blConnectStatus = False
                        Me.Focus()
                        ErrorHandling(30138, Text, Me, "")
                        My.Settings.db_server_type = ""
                        My.Settings.db_host = ""
                        My.Settings.db_port = ""
                        My.Settings.db_databasename = ""
                        My.Settings.db_user = ""
                        My.Settings.db_password = ""
                        My.Settings.Save()
                    End If
                Else
                    blConnectStatus = False
                    ' Geen verbinding maken met database
                End If
            End If

            ' The recent-databases menu is filled whether or not a database was opened. The
            ' current db_password is then kept in strOldCloudDatabasePassword, which every account
            ' dialog below receives.
            AddMenuRecentlyUsedDatabases()

            ' Bewaar dit wachtwoord in geval het gewijzigd is.
            strOldCloudDatabasePassword = My.Settings.db_password

#Region "Controle accountstatus"
            ' Controleer accountgegevens en toon accountstatus
            If blGlobalSkipAccountCheck = False Then
                ' Unless the account check is skipped, the global state starts as Unknown. The
                ' local-check branch below does not write the global, so the global stays Unknown
                ' until the chain after it sets a value.
                mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Unknown
            Else

            End If

            ' Haal accountinformatie op

            If blGlobalSkipAccountCheck = False Then

                ' A stored verification key selects the online check, and its result becomes
                ' global immediately. Without a key, the last argument True asks for a local check
                ' instead.
                If My.Settings.acc_verification_key <> "" Then
                    ' Online controle
                    mdaTempAccountState = AccountCheckState(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key, False)
                    mdaGlobalAccountState = mdaTempAccountState
                Else
                    ' Poging tot lokaal controle
                    mdaTempAccountState = AccountCheckState(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key, True)
                End If

            ElseIf blGlobalSkipAccountCheck = True Then
                ' Skipping the check treats the account as activated. That leads to the news fetch
                ' and the reminder reset in the Select Case below.
                mdaTempAccountState = MuziekDatabaseAccount.AccountState.Activated
            End If

            ' For an unknown account, the first moment of invalidity is stored only when none is
            ' stored yet, so repeated starts keep the earliest one. The request time and both
            ' verification keys are then cleared and the status name is saved.
            If mdaTempAccountState = MuziekDatabaseAccount.AccountState.Unknown Then
                ' Account niet geregistreerd
                If My.Settings.acc_date_not_valid_timestamp = "" Then
                    ' Now is stored in a string setting. It is read back later with CDate to
                    ' compute the grace periods.
                    My.Settings.acc_date_not_valid_timestamp = Now
                    My.Settings.Save()
                Else

                End If

                My.Settings.acc_date_account_request_timestamp = ""
                My.Settings.acc_local_verification_key = ""
                My.Settings.acc_verification_key = ""

                My.Settings.Save()

                My.Settings.acc_status = mdaTempAccountState.ToString
                My.Settings.Save()

                mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Unknown
            ElseIf mdaTempAccountState = MuziekDatabaseAccount.AccountState.Deleted Then

                ' Deleted and Expired store the same first-invalid moment and save the status
                ' name. For Expired, this moment is where the 180-day grace period below starts.
                If My.Settings.acc_date_not_valid_timestamp = "" Then
                    My.Settings.acc_date_not_valid_timestamp = Now
                    My.Settings.Save()
                Else

                End If
                My.Settings.acc_status = mdaTempAccountState.ToString
                My.Settings.Save()

                mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Deleted
            ElseIf mdaTempAccountState = MuziekDatabaseAccount.AccountState.Expired Then
                If My.Settings.acc_date_not_valid_timestamp = "" Then
                    My.Settings.acc_date_not_valid_timestamp = Now
                    My.Settings.Save()
                Else

                End If
                My.Settings.acc_status = mdaTempAccountState.ToString
                My.Settings.Save()

                mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Expired
            ElseIf mdaTempAccountState = MuziekDatabaseAccount.AccountState.SERVER_ERROR Then
                ' On a server error, the last saved status name is used instead, so the standing
                ' from the previous start carries over. A name not listed here leaves the state at
                ' SERVER_ERROR, which no case of the later Select Case handles. The flag set just
                ' before this colours the account panel green below.
                blLocalAccountIsActivated = True
                Select Case My.Settings.acc_status
                    Case "Activated"
                        mdaTempAccountState = MuziekDatabaseAccount.AccountState.Activated
                        mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Activated
                    Case "Deleted"
                        mdaTempAccountState = MuziekDatabaseAccount.AccountState.Deleted
                        mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Deleted
                    Case "Expired"
                        mdaTempAccountState = MuziekDatabaseAccount.AccountState.Expired
                        mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Expired
                    Case "Requested"
                        mdaTempAccountState = MuziekDatabaseAccount.AccountState.Requested
                        mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Requested
                    Case "Unknown"
                        mdaTempAccountState = MuziekDatabaseAccount.AccountState.Unknown
                        mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Unknown
                End Select
            ElseIf mdaTempAccountState = MuziekDatabaseAccount.AccountState.Unknown Then
                My.Settings.acc_status = mdaTempAccountState.ToString
                My.Settings.Save()
            Else
                ' Any other result, such as Activated or Requested, clears the first-invalid
                ' moment. A later expiry therefore starts a new grace period.
                My.Settings.acc_date_not_valid_timestamp = ""
                My.Settings.Save()
            End If

            ' Aantal dagen in gebruik
            Dim i16LocalDaysInUse As Int16 = DateDiff(DateInterval.Day, My.Settings.app_installation_date, Now.Date)

            ' Each final state gets its own start-up handling. The days-in-use value computed just
            ' above counts whole days from the installation date to today, for example 12 for an
            ' installation 12 days ago, and is passed to the trial dialogs.
            Select Case mdaTempAccountState

                ' AccountState.Activated = Account is geactiveerd; communicatie met server is oke
                Case MuziekDatabaseAccount.AccountState.Activated

                    ' Ophalen nieuwste nieuws
                    subLocalGetNews(My.Settings.last_message_id)
                    Me.Cursor = Cursors.WaitCursor
                    ' Only for an activated account is news fetched from the last seen message id
                    ' onward. The reminder counters are then reset with the account credentials.
                    ResetReminderCounters(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key)

                    ' AccountState.Deleted = Account is verwijderd op server.
                Case MuziekDatabaseAccount.AccountState.Deleted
                    CustomMessagebox(Text, Me, "Je MuziekDatabase-account is verwijderd; je moet nu een nieuw account aanvragen.", enumButtonType.TypeOK, enumIconType.TypeWarning)

                    ' Frm_998 is opened with True. When it reports that the application must
                    ' close, the shared flag is set and the form closes. Otherwise the flag is
                    ' explicitly cleared.
                    Dim frm998 As New Frm_998(True)
                    With frm998
                        ' Geef parameters mee:
                        .interface_strOldCloudDatabasePassword = strOldCloudDatabasePassword

                        ' Toon formulier
                        .ShowDialog()

                        ' Reageer op antwoorden
                        If .interface_blCloseDueToAccountExpiration = True Then
                            blCloseDueToAccountExpiration = True
                            Close()
                        Else
                            blCloseDueToAccountExpiration = False
                        End If
                    End With


                    ' AccountState.Expired = Account is verlopen waarna aanmelding nodig is.
                Case MuziekDatabaseAccount.AccountState.Expired

                    ' The grace period ends 180 days after the stored first-invalid moment. If
                    ' that moment was stored 100 days ago, the end date lies 80 days ahead and the
                    ' user may decline to sign in. If it was stored 200 days ago, the sign-in form
                    ' is mandatory and Cancel closes the application.
                    Dim dtLocal180DaysAfterExpirationDate As Date = CDate(My.Settings.acc_date_not_valid_timestamp).AddDays(180)
                    Me.Cursor = Cursors.Arrow

                    If CDate(My.Settings.acc_date_not_valid_timestamp).AddDays(180) > Now Then
                        ' Only a Yes answer opens the sign-in form. Its result is not read in this
                        ' branch.
                        If CustomMessagebox(Text, Me, "Je MuziekDatabase-account is verlopen! Je kunt MuziekDatabase nog tot " & dtLocal180DaysAfterExpirationDate.ToShortDateString & " gebruiken. Om je account te activeren, moet je je opnieuw aanmelden; wil je dat nu doen?", enumButtonType.TypeYesNo, enumIconType.TypeWarning) = True Then

                            Dim frm993 As New Frm_993
                            frm993.ShowDialog()
                        End If

                    Else
                        CustomMessagebox(Text, Me, "Je MuziekDatabase-account is verlopen; je moet je nu aanmelden met je account op de accountserver.", enumButtonType.TypeOK, enumIconType.TypeWarning)

                        Dim frm993 As New Frm_993
                        frm993.ShowDialog()

                        If frm993.DialogResult = DialogResult.Cancel Then

                            CustomMessagebox(Text, Me, "Je hebt je niet aan kunnen melden op de accountserver; MuziekDatabase wordt nu afgesloten!", enumButtonType.TypeOK, enumIconType.TypeError)
                            blCloseDueToAccountExpiration = True
                            Close()
                        Else

                        End If

                    End If
                    ' The reminder counters are reset after either branch, including when Close
                    ' was just requested.
                    ResetReminderCounters(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key)
                    Me.Cursor = Cursors.WaitCursor

                    ' AccountState.Requested = Account is aangevraagd maar nog niet geactiveerd.
                Case MuziekDatabaseAccount.AccountState.Requested
                    Me.Cursor = Cursors.Arrow
                    ' The result code of the mail check selects the handling. Codes 0 and 3 do
                    ' nothing here.
                    Select Case funcCheckVerificationKeyMailed(My.Settings.account_id)
                        Case 0

                        Case 1
                            ' After more than 30 days since installation, activation is required
                            ' and Frm_998 opens with True, which may close the application. Within
                            ' 30 days the user is only asked.
                            If DateDiff(DateInterval.Day, My.Settings.app_installation_date, Now.Date) > 30 Then

                                CustomMessagebox(Text, Me, "Je hebt een MuziekDatabase-account aangevraagd maar nog niet geactiveerd. Je moet je account nu activeren.", enumButtonType.TypeYesNo, enumIconType.TypeInformation)
                                Dim frm998 As New Frm_998(True)

                                With frm998
                                    ' Geef parameters mee:
                                    .interface_strOldCloudDatabasePassword = strOldCloudDatabasePassword

                                    ' Toon formulier
                                    .ShowDialog()

                                    ' Reageer op antwoorden
                                    If .interface_blCloseDueToAccountExpiration = True Then
                                        blCloseDueToAccountExpiration = True
                                        Close()
                                    Else
                                        blCloseDueToAccountExpiration = False
                                    End If
                                End With
                            Else
                                ' The offered deadline is the installation date plus 30 days. An
                                ' installation 12 days ago gives a deadline 18 days ahead, and 12
                                ' is passed as the days value.
                                If CustomMessagebox(Text, Me, "Je hebt een MuziekDatabase-account aangevraagd maar nog niet geactiveerd. Zonder geactiveerd account kun je MuziekDatabase gebruiken tot " & My.Settings.app_installation_date.AddDays(30) & ". Wil je nu je account activeren?", enumButtonType.TypeYesNo, enumIconType.TypeInformation) = True Then

                                    Dim frm998 As New Frm_998(False)
                                    ' Geef parameters mee:
                                    frm998.interface_strOldCloudDatabasePassword = strOldCloudDatabasePassword
                                    frm998.interface_intDaysLeft = i16LocalDaysInUse

                                    ' Toon formulier
                                    frm998.ShowDialog()

                                End If
                            End If

                        Case 2
                            ' For code 2, the account is marked deleted on the server and every
                            ' local account setting is cleared and saved, with the status set to
                            ' Unknown. Only then is the user told and the request dialog opened.
                            subSetAccountStateToDeleted(My.Settings.account_id)
                            ' Het account is verwijderd. Verwijder het lokale account.

                            My.Settings.acc_username = ""
                            My.Settings.acc_password = ""
                            My.Settings.acc_password_hash = ""
                            My.Settings.acc_activated_date = ""
                            My.Settings.acc_date_account_request_timestamp = ""
                            My.Settings.acc_date_not_valid_timestamp = ""
                            My.Settings.acc_has_been_activated = False
                            My.Settings.acc_local_verification_key = ""
                            My.Settings.acc_status = MuziekDatabaseAccount.AccountState.Unknown.ToString
                            My.Settings.acc_verification_key = ""
                            My.Settings.account_id = ""
                            My.Settings.Save()

                            CustomMessagebox(Text, Me, "Je verzoek voor een MuziekDatabase-account is verwerkt, maar het opgegeven mailadres is onjuist. Vraag opnieuw een MuziekDatabase-account aan.", enumButtonType.TypeOK, enumIconType.TypeInformation)
                            ' Toon formulier
                            Dim frm998 As New Frm_998(False)
                            ' Geef parameters mee:
                            frm998.interface_strOldCloudDatabasePassword = strOldCloudDatabasePassword
                            frm998.ShowDialog()

                        Case 3

                    End Select

                    Me.Cursor = Cursors.WaitCursor

                    ' AccountState.Unknown = Account is nog niet aangemaakt. Zie als proefperiode.
                Case MuziekDatabaseAccount.AccountState.Unknown
                    ' An account that was never activated runs as a trial of 30 days from
                    ' installation. Past that, a request is required, and Frm_998 with True can
                    ' close the application.
                    If Not My.Settings.acc_has_been_activated Then
                        Me.Cursor = Cursors.Arrow
                        If DateDiff(DateInterval.Day, My.Settings.app_installation_date, Now.Date) > 30 Then
                            CustomMessagebox(Text, Me, "De proefperiode is afgelopen, je moet een account aanvragen en activeren om MuziekDatabase te kunnen blijven gebruiken.", enumButtonType.TypeOK, enumIconType.TypeWarning)

                            Dim frm998 As New Frm_998(True)
                            With frm998
                                ' Geef parameters mee:
                                .interface_strOldCloudDatabasePassword = strOldCloudDatabasePassword

                                ' Toon formulier
                                .ShowDialog()
                            End With

                            ' Reageer op antwoorden
                            If frm998.interface_blCloseDueToAccountExpiration = True Then
                                blCloseDueToAccountExpiration = True
                                Close()
                            Else
                                blCloseDueToAccountExpiration = False
                            End If

                        Else

                            ' Toon proefperiode tenzij applicatie niet geopend kon worden
                            If blConnectStatus = False And blCloseDueToAccountExpiration = False Then
                                ' Within the trial and without an open database, the reminder
                                ' appears as a non-modal MDI child with a fixed size and the days
                                ' in use. Otherwise the request dialog is shown modally.
                                Dim frm002 As New Frm_002
                                frm002.Height = 329
                                frm002.Width = 543
                                frm002.interface_intDaysLeft = i16LocalDaysInUse
                                frm002.MdiParent = Me
                                frm002.Show()
                                ' This flag later keeps the database-creation menu from opening
                                ' over the reminder.
                                blAutoReminderFormIsShown = True
                            Else

                                Dim frm998 As New Frm_998(False)
                                With frm998
                                    ' Geef parameters mee:
                                    .interface_strOldCloudDatabasePassword = strOldCloudDatabasePassword
                                    .interface_intDaysLeft = i16LocalDaysInUse
                                    ' Toon formulier
                                    .ShowDialog()
                                End With
                            End If


                        End If
                        Me.Cursor = Cursors.WaitCursor

                    Else
                        If Not My.Settings.acc_has_been_activated Then
                            Dim dtLocal30DaysAfterNotValidateTimestamp As Date = CDate(My.Settings.acc_date_not_valid_timestamp).AddDays(30)
                            Me.Cursor = Cursors.Arrow

                            If CDate(My.Settings.acc_date_not_valid_timestamp).AddDays(30) > Now Then
                                CustomMessagebox(Text, Me, "Je MuziekDatabase-account is verwijderd! Je kunt MuziekDatabase nog tot " & dtLocal30DaysAfterNotValidateTimestamp.ToShortDateString & " gebruiken. Vraag een nieuw MuziekDatabase-account aan!.", enumButtonType.TypeOK, enumIconType.TypeWarning)
                            Else
                                CustomMessagebox(Text, Me, "Je MuziekDatabase-account is verwijderd; je moet nu een nieuw MuziekDatabase-account aanvragen.", enumButtonType.TypeOK, enumIconType.TypeWarning)

                                Dim frm998 As New Frm_998(True)
                                With frm998
                                    ' Geef parameters mee:
                                    .interface_strOldCloudDatabasePassword = strOldCloudDatabasePassword

                                    ' Toon formulier
                                    .ShowDialog()

                                    ' Reageer op antwoorden
                                    If .DialogResult = DialogResult.Cancel Then
                                        CustomMessagebox(Text, Me, "Je hebt je niet aangemeld op de accountserver; MuziekDatabase wordt nu afgesloten!", enumButtonType.TypeOK, enumIconType.TypeError)
                                        blCloseDueToAccountExpiration = True
                                        Close()
                                    Else
                                    End If
                                End With

                            End If

                            Me.Cursor = Cursors.WaitCursor
                            ResetReminderCounters(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key)
                        Else


                        End If
                    End If
            End Select

            ' The account panel turns green only after the server-error fallback has run.
            If blLocalAccountIsActivated Then
                tsslAccount.BackColor = Color.PaleGreen
            Else

            End If

#End Region

            If blConnectStatus Then
                ' With a connection, parameters are loaded from the config table and then checked
                ' and converted, and only after that is the desktop opened.
                subParameterLoadFromConfigTable()
                ParameterCheckAndConvert()
                subOpenMuziekDatabaseDesktop()

                ' The configured start-up form opens as an MDI child only when none of the three
                ' named forms is already open. An unlisted or empty setting opens no form.
                If Not CheckIfFormIsOpened("Frm_994") And Not CheckIfFormIsOpened("Frm_995") And Not CheckIfFormIsOpened("Frm_996") Then
                    Select Case strGlobalFormAtStartupOfApplication
                        Case "Frm_226"
                            Dim frm226 As New Frm_226
                            frm226.MdiParent = Me
                            frm226.Show()
                        Case "Frm_105"
                            Dim frm105 As New Frm_105
                            frm105.MdiParent = Me
                            frm105.Show()
                        Case "Frm_101"
                            Dim frm101 As New Frm_101("", "")
                            frm101.MdiParent = Me
                            frm101.Show()
                        Case "Frm_102"
                            Dim frm102 As New Frm_102
                            frm102.MdiParent = Me
                            frm102.Show()
                        Case "Frm_108"
                            Dim frm108 As New Frm_108
                            frm108.MdiParent = Me
                            frm108.Show()
                    End Select
                End If
            Else

            End If

            If blConnectStatus = False Then
                If blAutoReminderFormIsShown = False Then
                    ' Without a connection, the database-creation menu opens unless the trial
                    ' reminder is already on screen.
                    MenuDatabaseMaken()
                Else

                End If

            Else

            End If

#Region "Discogs"
            ' Discogs
            If blGlobalDiscogsAuthorizedForAccount = True Then

                ' The identity call, made with the consumer secret and the stored user token pair,
                ' returns the Discogs user name. An empty name is handled as a lost authorisation.
                strGlobalDiscogsUserName = funcDiscogsGetIdentity(strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret)

                Me.Cursor = Cursors.Arrow

                If strGlobalDiscogsUserName.Length = 0 Then
                    ' Tokens, flag, synchronisation time and user name are cleared in memory and
                    ' in the settings, so the saved flag is False and the next start skips this
                    ' identity call.
                    My.Settings.discogs_account_token = ""
                    My.Settings.discogs_account_token_secret = ""
                    blGlobalDiscogsAuthorizedForAccount = False
                    strGlobalDiscogsSynchronizedDateTime = ""

                    My.Settings.discogs_account_valid = blGlobalDiscogsAuthorizedForAccount
                    My.Settings.discogs_account_username = ""
                    My.Settings.Save()

                    ErrorHandling(30034, Text, Me, "")
                Else

                End If
            End If
#End Region

            ' Registratiecode voor BASS
            BassNet.Registration("YOUR_BASS_REGISTRATION_EMAIL", "YOUR_BASS_REGISTRATION_KEY")
            ' The audio library registration on the line before precedes the audio start-up, so it
            ' is in place before that call.
            subAudioStartUp()


            If My.Settings.acc_verification_key.ToString.Length > 0 Then
                ' With a stored verification key, the pending confirmation state is checked. Any
                ' result other than None shows Frm_993 modally.
                Select Case funcCheckPendingAccountConfirmation(My.Settings.acc_verification_key.ToString)
                    Case enumAccountPendingConfirmation.None
                        ' -> geen actie
                    Case Else
                        Dim frm993 As New Frm_993
                        frm993.ShowDialog()
                End Select
            Else

            End If
            ' The normal cursor is restored at the end of the full start-up path. The earlier
            ' branches switch between wait and arrow cursors around each dialog.
            Me.Cursor = Cursors.Arrow

        End If

        ' The unexpected-shutdown notice depends on the closing check made earlier. On the
        ' maintenance and no-access paths that check never ran, so the flag stays True and no
        ' notice appears.
        If blLocalCheckClosingApp = False Then
            CustomMessagebox("MuziekDatabase onverwacht afgesloten", Me, "MuziekDatabase is onverwacht afgesloten." & vbCrLf & vbCrLf & "Wil je helpen om MuziekDatabase te verbeteren? Mail je ervaring en de foutmelding naar support@mail.example zodat we de bug kunnen oplossen. Dankjewel ;-)", enumButtonType.TypeOK, enumIconType.TypeQuestion)
        Else

        End If

        ' The uptime timer is enabled on every path, including those that requested Close above.
        tmrAppUptime.Enabled = True


    End Sub

End Class
