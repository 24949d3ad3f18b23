Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_000
    Inherits Form

    'Frm_000 is de desktop.
    'Frm_005 is het keuzemenu bij het openen van de database en de desktop.

    'Topmenu

    ''' <summary>
    ''' Set when a database upgrade fails while opening a recent database.
    ''' </summary>
    Dim blCloseDueToAccountExpiration As Boolean

    ''' <summary>
    ''' Handed to Frm_998 when the account request form is opened.
    ''' </summary>
    Dim strOldCloudDatabasePassword As String

    ''' <summary>
    ''' Opens the database described by the clicked recent-list item's Tag, laid out as
    ''' "Type|Name|Host|Port|User|Password" with an optional sixth "|HostedFlag" field. Only the MDB
    ''' and MySQL types are handled; any other type ends in error 99999.
    ''' </summary>
    Private Sub tsmiRecentlyUsedDatabase_Click(sender As Object, e As EventArgs)

        'Open recent gebruikte database.
        Dim intCurrentDB_Version As Int16 'Versienummer MuziekDatabase.
        Dim strReturnedDatabaseType As String 'MDB / MySQL / PostgreSQL / MSSQL
        Dim strReturnedDatabaseName As String 'Databasenaam
        Dim strReturnedIPAddress As String 'IPAdres
        Dim strReturnedPortNR As String 'Poortnummer
        Dim strReturnedDatabaseUsername As String 'Gebruikersnaam
        Dim strReturnedDatabaseUserpassword As String = "" 'Wachtwoord
        ' Defaults to "False" so the CBool conversion in the MySQL branch still works for
        ' five-field tags.
        Dim strReturnedGlobalHostedMySQLIsUsed As String = "False" 'True / False. Is dit een gehoste MySQL database.

        Dim blConnectionResult As Boolean 'Tijdelijke boolean voor terugkeerresultaat database verbinding.
        Dim blMySQLConnectionIsConnected As Boolean 'Er is verbinding met de database bij MySQL verbinding.

        'AANTAL PUNTEN TELLEN (aantal | in string).
        Dim intAmountOfColumnsInTag As Int16

        Dim intIndexStart01 As Short 'index naam start
        Dim intIndexStart02 As Short
        Dim intIndexStart03 As Short
        Dim intIndexStart04 As Short
        Dim intIndexStart05 As Short
        Dim intIndexStart06 As Short

        '|Aantal|Argumenten|.
        intAmountOfColumnsInTag = DoCountCharOccurences(sender.tag, "|")

        '|Index start positie.
        intIndexStart01 = InStr(1, sender.tag, "|")
        intIndexStart02 = InStr(intIndexStart01 + 1, sender.tag, "|")
        intIndexStart03 = InStr(intIndexStart02 + 1, sender.tag, "|")
        intIndexStart04 = InStr(intIndexStart03 + 1, sender.tag, "|")
        intIndexStart05 = InStr(intIndexStart04 + 1, sender.tag, "|")

        ' The sixth pipe is only looked up when the Tag holds exactly six. With five, the password
        ' runs to the end of the Tag.
        If intAmountOfColumnsInTag = 6 Then
            intIndexStart06 = InStr(intIndexStart05 + 1, sender.tag, "|")
        End If

        'MDB / MySQL / PostgreSQL / MSSQL.
        strReturnedDatabaseType = Mid(sender.tag, 1, intIndexStart01 - 1)
        'Database naam.
        strReturnedDatabaseName = Mid(sender.tag, intIndexStart01 + 1, intIndexStart02 - (intIndexStart01 + 1))
        strReturnedIPAddress = Mid(sender.tag, intIndexStart02 + 1, intIndexStart03 - (intIndexStart02 + 1))
        strReturnedPortNR = Mid(sender.tag, intIndexStart03 + 1, intIndexStart04 - (intIndexStart03 + 1))
        strReturnedDatabaseUsername = Mid(sender.tag, intIndexStart04 + 1, intIndexStart05 - (intIndexStart04 + 1))

        ' With a pipe count other than five or six, the password stays empty and the hosted flag
        ' stays "False".
        If intAmountOfColumnsInTag = 5 Then
            strReturnedDatabaseUserpassword = Mid(sender.tag, intIndexStart05 + 1)

        ElseIf intAmountOfColumnsInTag = 6 Then
            strReturnedDatabaseUserpassword = Mid(sender.tag, intIndexStart05 + 1, intIndexStart06 - (intIndexStart05 + 1))
            strReturnedGlobalHostedMySQLIsUsed = Mid(sender.tag, intIndexStart06 + 1)

        End If

        'Er is nog een verbinding gemaakt met de database middels een Access database (pub_dbVerbinding).
        blConnectionResult = blConnectStatus
        blMySQLConnectionIsConnected = False

        'Frm_005 (keuzemenu) mag niet meer geopend zijn.
        If CheckIfFormIsOpened("Frm_005") = True Then
            My.Application.OpenForms("Frm_005").Close()
        End If

        'Cursor tijdens openen van de database.
        Cursor = Cursors.WaitCursor
        Threading.Thread.Sleep(50)


        'Er is reeds een database verbinding (MDB > Database name.accdb).
        If pub_MDB_DatabaseVerbinding IsNot Nothing AndAlso (pub_MDB_DatabaseVerbinding.State <> ConnectionState.Broken And pub_MDB_DatabaseVerbinding.State <> ConnectionState.Closed) Then
            'Database kan worden gesloten.
            pub_MDB_DatabaseVerbinding.Close()
            ' Cleared right away so a stale True cannot survive if opening the new database fails.
            blConnectStatus = False 'Database verbinding afgesloten.
        End If

        'Er is reeds een database verbinding (MySQL).
        If pub_MySQL_DatabaseVerbinding.State <> ConnectionState.Broken And pub_MySQL_DatabaseVerbinding.State <> ConnectionState.Closed Then
            'Database kan worden gesloten.
            pub_MySQL_DatabaseVerbinding.Close()
            blConnectStatus = False 'Database verbinding afgesloten.
        End If


        'Opslag huidig verbindingsstatus.
        Dim blSameDB_SameVersion As Boolean


        'DATABASE FORMAT CHECK.

        'Database formaat Access = bestandsnaam.mdb / bestandsnaam.accdb.
        If strReturnedDatabaseType = "MDB" Then

            'Database openen.
            If funcOpenConnectionWithDatabase("MDB", strReturnedDatabaseName, "", "", "", "", "", "", Me) = True Then

                'Is het een juist database formaat?
                If Check_DB_Format("MDB") = True Then

                    'Global therefore it is also a public Enum > MDB / MySQL, it will be enough for the time being.
                    pub_DB_Server_Type = "MDB"
                    ' Settings are written and saved before the version check. A file later
                    ' rejected for its version therefore still remains the stored connection.
                    My.Settings("db_server_type") = "MDB"
                    My.Settings("db_connectionstring") = pub_DB_ConnectionString

                    pub_DB_Host = ""
                    My.Settings("db_host") = ""

                    pub_DB_Port = "" 'Kan in dit geval.
                    My.Settings("db_port") = "" 'Kan in dit geval.

                    pub_DB_DatabaseName = GetCleanDatabaseName(strReturnedDatabaseName)
                    ' For MDB only the connection string keeps the file location. The
                    ' database-name setting is left empty, while the public variable gets the
                    ' cleaned name.
                    My.Settings("db_databasename") = ""

                    pub_DB_User = ""
                    My.Settings("db_user") = ""

                    pub_DB_Password = ""
                    My.Settings("db_password") = ""

                    'Dit is nu geen MuziekDatabase hosted MySQL database.
                    blGlobalHostedMySQLIsUsed = False
                    My.Settings.db_hosted_mysqldatabase = False

                    My.Settings.db_hostedmysqldatabaseuser = ""

                    'Sla user settings op.
                    My.Settings.Save()

                    'Check if the database is migratable.
                    Dim blMigrateToAccess2k16 = funcCheckAccessToBeMigratedToAccess2k16(pub_DB_ConnectionString)

                    'Er is nog een verbinding gemaakt.
                    blConnectStatus = True

                    'Check migration to MuziekDatabase 2022.

                    '1 - Er is niets gemigreerd, de database is ingronds anders, er is iets misgegaan. (Dit is niet onwaarschijnlijk)
                    '2 - Een oudere MuziekDatabase versie is aanwezig in een oud format (<2022.1.1).
                    '3 - De versies zijn hetzelfde (2022.1.1).
                    Dim intDB_Version As Int16 = Get_DB_Version(pub_DB_Server_Type)

                    ' Version 45 is current. Because it is caught here, the next branch in
                    ' practice handles 9 to 44. Below 9 gives error 30122; above 45 gives 30123.
                    If intDB_Version = 45 Then


                        'Er is nog een verbinding gemaakt met de database middels een Access database (pub_dbVerbinding).
                        'Deze moet eerst gesloten worden voor de migratie naar MySQL---

                        If blMigrateToAccess2k16 = True Then

                            'Verberg loading icon.
                            Cursor = Cursors.Arrow

                            Dim instance As New Frm_011

                            'Migration database version & check if it MOET be migrated to Microsoft Access 2016. Check is done on the first boot moment when loading Frm_000 (MDI_Bureaublad - desktop).
                            instance.intReturnCurrentDBVersion = intDB_Version
                            instance.interfaceMigrateToAccess2k16 = blMigrateToAccess2k16

                            'Check gegevensmanipulatie is gestart.
                            instance.ShowDialog()

                            ' Any result other than OK counts as a failed upgrade. The user is
                            ' told, the close flag is set and the connection status is dropped.
                            If instance.DialogResult = System.Windows.Forms.DialogResult.OK Then

                                'Er is een nieuwe database.
                                'De nieuwe database moet dus worden geopend en instance is vernieuwd.
                                'De tweede migratie die van kracht is dus verwijderen.
                                'Cursor tijdens openen van de database.
                                Cursor = Cursors.WaitCursor

                                'Database kan worden gesloten.
                                pub_MDB_DatabaseVerbinding.Close()

                                'DB Connectionstring vernieuwen
                                pub_DB_ConnectionString = Path.GetDirectoryName(pub_DB_ConnectionString) & "\" & Path.GetFileNameWithoutExtension(pub_DB_ConnectionString) & ".accdb"
                                ' The renewed path keeps the folder and base name but takes the
                                ' .accdb extension, e.g. C:\Muziek\collectie.mdb becomes
                                ' C:\Muziek\collectie.accdb. It is saved so the migrated file is
                                ' the stored connection.
                                My.Settings("db_connectionstring") = pub_DB_ConnectionString
                                'Sla user settings op.
                                My.Settings.Save()

                                'Database naam.
                                pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)



                                'Database openen.
                                funcOpenConnectionWithDatabase("MDB", pub_DB_ConnectionString, "", "", "", "", "", "", Me)


                            Else

                                CustomMessagebox("MuziekDatabase", Me, "Er is iets fout gegaan met het upgraden van je database. MuziekDatabase 2024.1.1 vereist een geüpgraded database. Je kunt eventueel de vorige versie van MuziekDatabase installeren en je oorspronkelijke database openen. " & vbNewLine & "Neem contact op met info@helpdesk.example voor ondersteuning.", enumButtonType.TypeOK, enumIconType.TypeError)

                                blCloseDueToAccountExpiration = True
                                blConnectStatus = False

                            End If

                        End If
                        'Migration stopt.

                        CreateEntryRecentlyUsedDatabase("MDB", strReturnedDatabaseName, "", 0, "", "", False, False)


                    ElseIf intDB_Version <= 45 And intDB_Version >= 9 Then

                        'Er is iets gemigreerd (MuziekDatabase 2016 > ADO / OLEDB), en moet vervolgens nog gemigreerd worden naar een nieuwere versie (MuziekDatabase 2023).

                        Dim instance As New Frm_011

                        'Migration database version & check if it MOET be migrated to Microsoft Access 2016. Check is done on the first boot moment when loading Frm_002 (MDI_Bureaublad - desktop).
                        instance.intReturnCurrentDBVersion = intDB_Version
                        instance.interfaceMigrateToAccess2k16 = blMigrateToAccess2k16

                        'Check gegevensmanipulatie is gestart.
                        instance.ShowDialog()

                        If instance.DialogResult = System.Windows.Forms.DialogResult.OK Then

                            'Er is een nieuwe database.
                            'De nieuwe database moet dus worden geopend en instance is vernieuwd.
                            'De tweede migratie die van kracht is dus verwijderen.
                            'Cursor tijdens openen van de database.
                            Cursor = Cursors.WaitCursor

                            'Database kan worden gesloten.
                            pub_MDB_DatabaseVerbinding.Close()

                            'DB Connectionstring vernieuwen
                            pub_DB_ConnectionString = Path.GetDirectoryName(pub_DB_ConnectionString) & "\" & Path.GetFileNameWithoutExtension(pub_DB_ConnectionString) & ".accdb"
                            ' Same derivation as in the current-version branch: old folder and
                            ' base name with an .accdb extension.
                            My.Settings("db_connectionstring") = pub_DB_ConnectionString
                            'Sla user settings op.
                            My.Settings.Save()

                            'Database naam.
                            pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)

                            'Database openen.
                            funcOpenConnectionWithDatabase("MDB", pub_DB_ConnectionString, "", "", "", "", "", "", Me)

                            CreateEntryRecentlyUsedDatabase("MDB", strReturnedDatabaseName, "", 0, "", "", False, False)

                            'Verberg loading icon.
                            Cursor = Cursors.Arrow

                        Else

                            CustomMessagebox("MuziekDatabase", Me, "Er is iets fout gegaan met het upgraden van je database. MuziekDatabase 2024.1.1 vereist een geüpgraded database. Je kunt eventueel de vorige versie van MuziekDatabase installeren en je oorspronkelijke database openen. " & vbNewLine & "Neem contact op met info@helpdesk.example voor ondersteuning.", enumButtonType.TypeOK, enumIconType.TypeError)

                            blCloseDueToAccountExpiration = True
                            blConnectStatus = False

                        End If

                    ElseIf intDB_Version < 9 Then

                        blConnectStatus = False
                        Cursor = Cursors.Arrow

                        'DATABASE VERSIE CONTROLE (huidige versie ACCESDB versienr: 9 t/m 45).
                        ErrorHandling(30122, Text, Me, "")

                    ElseIf intDB_Version > 45 Then

                        'Verberg loading icon.
                        Cursor = Cursors.Arrow

                        'Database DatabaseVersionerhogingErvoor
                        blConnectStatus = False

                        'Database versiecontrole gefaald (huidige versie ACCESDB versienr: 9 t/m 45).
                        ErrorHandling(30123, Text, Me, "")

                    End If

                Else
                    ' Check_DB_Format rejected the file. Nothing has been written to the settings
                    ' at this point.
                    blConnectStatus = False

                    'Bestand is geen geldig Access database bestand.
                    Cursor = Cursors.Arrow
                    ErrorHandling(30232, Text, Me, "")

                End If


            Else
                ' The file could not be opened. The entry is recorded again with the unusable flag
                ' (seventh argument True), and its item is taken out of the recent submenu.
                blConnectStatus = False

                'Database is niet gevonden.
                Cursor = Cursors.Arrow
                ErrorHandling(30163, Text, Me, "") 'Foutmelding.

                'Verplaats database naar de recent gebruikte lijst.
                CreateEntryRecentlyUsedDatabase("MDB", strReturnedDatabaseName, "", 0, "", "", True, False)

                Dim Item = DirectCast(tsmiMenuDatabase.DropDownItems("tsmiRecentlyUsedDatabases"), ToolStripMenuItem)

                Dim Menu As ToolStripMenuItem = Item.DropDownItems.Item(sender.name)
                ' The item is looked up by the clicked item's Name. Disposing a ToolStripMenuItem
                ' also removes it from its parent's item collection.
                Menu.Dispose()

            End If

        ElseIf strReturnedDatabaseType = "MySQL" Then

            'Cursor tijdens openen van de database.
            Cursor = Cursors.WaitCursor

            'Correctie oude (foutieve) URL.
            If strReturnedIPAddress = "legacy-cloud.example" Then
                ' The host is rewritten before connecting. The rewritten value is the one stored
                ' in the settings and in the recent-list entry.
                strReturnedIPAddress = "cloud-db.example"
            End If

            'Database openen.
            If funcOpenConnectionWithDatabase("MySQL", "", strReturnedIPAddress, strReturnedPortNR, strReturnedDatabaseName, strReturnedDatabaseUsername, strReturnedDatabaseUserpassword, "", Me) = True Then

                'Check MySQL server version to be executed. Check if the server version is compatible with MuziekDatabase.
                If DoCheckMySQLServerVersion(pub_MySQL_DatabaseVerbinding, False) = True Then

                    'Global therefore it is also a public Enum > MDB / MySQL, it will be enough for the time being.
                    pub_DB_Server_Type = "MySQL"
                    ' As in the MDB branch, these values are saved before the version check. A
                    ' server rejected for its version therefore still remains the stored
                    ' connection.
                    My.Settings("db_server_type") = "MySQL"

                    My.Settings("db_connectionstring") = ""

                    pub_DB_Host = strReturnedIPAddress
                    My.Settings("db_host") = strReturnedIPAddress

                    pub_DB_Port = strReturnedPortNR
                    My.Settings("db_port") = strReturnedPortNR

                    pub_DB_DatabaseName = strReturnedDatabaseName
                    My.Settings("db_databasename") = strReturnedDatabaseName

                    pub_DB_User = strReturnedDatabaseUsername
                    My.Settings("db_user") = strReturnedDatabaseUsername

                    pub_DB_Password = strReturnedDatabaseUserpassword
                    My.Settings("db_password") = strReturnedDatabaseUserpassword

                    'Dit is een MuziekDatabase hosted MySQL database.
                    If CBool(strReturnedGlobalHostedMySQLIsUsed) = True Then
                        blGlobalHostedMySQLIsUsed = True
                        My.Settings.db_hosted_mysqldatabase = True

                        'Hosted MySQL: Gebruikersnaam + database naam duidt juist op een specifiek account. De username is dus in de tag OPGESLAGEN, en te gebruiken voor internet.
                        My.Settings.db_hostedmysqldatabaseuser = My.Settings.acc_username
                        strGlobalHostedMySQLFriendlyUserName = My.Settings.acc_username

                    Else
                        blGlobalHostedMySQLIsUsed = False
                        My.Settings.db_hosted_mysqldatabase = False

                        My.Settings.db_hostedmysqldatabaseuser = ""

                    End If

                    'Sla user settings op.
                    My.Settings.Save()

                    'Er is nog een verbinding gemaakt.
                    blConnectStatus = True

                    'Check migration to MuziekDatabase 2022.

                    '1 - Er is niets gemigreerd, de database is ingronds anders, er is iets misgegaan. (Dit is niet onwaarschijnlijk)
                    '2 - Een oudere MuziekDatabase versie is aanwezig in een oud format (<2022.1.1).
                    '3 - De versies zijn hetzelfde (2022.1.1).
                    Dim intDB_Version As Int16 = Get_DB_Version(pub_DB_Server_Type)

                    If intDB_Version = 45 Then

                        ' CInt throws if the stored port field is not numeric.
                        CreateEntryRecentlyUsedDatabase("MySQL", strReturnedDatabaseName, strReturnedIPAddress, CInt(strReturnedPortNR), strReturnedDatabaseUsername, strReturnedDatabaseUserpassword, False, CBool(blGlobalHostedMySQLIsUsed))

                        'blGlobalHostedMySQLIsUsed wissen.
                        blGlobalHostedMySQLIsUsed = CBool(strReturnedGlobalHostedMySQLIsUsed)

                    ElseIf intDB_Version <= 45 And intDB_Version >= 9 Then

                        'Cursor tijdens openen van de database.
                        Cursor = Cursors.WaitCursor

                        'Extra check voor hosted MySQL database
                        If blGlobalHostedMySQLIsUsed = True Then

                            ' For a hosted database, DROP and INDEX privileges are added before
                            ' the privilege check below runs.
                            subAddPrivilegeDROPandINDEX(pub_DB_DatabaseName, pub_DB_User)

                        End If

                        'Check MySQL user privileges (Hosted SQL server + Localhost).
                        If DoCheckMySQLUserPrivileges(strReturnedDatabaseName) Then

                            'Migration database version & check if it MOET be migrated to Microsoft Access 2016. Check is done on the first boot moment when loading Frm_000 (MDI_Bureaublad - desktop).

                            Dim instance As New Frm_011
                            'Pas de instance v aan en heropen (zodat alle rechten zijn verzameld).
                            instance.intReturnCurrentDBVersion = intDB_Version
                            instance.interfaceMigrateToAccess2k16 = False 'MySQL (gehost op cloud of lokaal via XAMPP) wordt NIET automatisch gemigreerd naar Access.

                            'Check gegevensmanipulatie is gestart.
                            instance.ShowDialog()

                            CreateEntryRecentlyUsedDatabase("MySQL", strReturnedDatabaseName, strReturnedIPAddress, CInt(strReturnedPortNR), strReturnedDatabaseUsername, strReturnedDatabaseUserpassword, False, CBool(blGlobalHostedMySQLIsUsed))

                            'blGlobalHostedMySQLIsUsed wissen.
                            blGlobalHostedMySQLIsUsed = CBool(strReturnedGlobalHostedMySQLIsUsed)

                        Else

                            blMySQLConnectionIsConnected = True

                            blConnectStatus = False
                            Cursor = Cursors.Arrow

                            'DATABASE CONTROLE geslaagd. + geldig database formaat + Geen juiste toegangsrechten-
                            ErrorHandling(30045, Text, Me, "")


                        End If


                    ElseIf intDB_Version < 9 Then

                        blMySQLConnectionIsConnected = True

                        blConnectStatus = False
                        Cursor = Cursors.Arrow

                        'DATABASE VERSIE CONTROLE (huidige versie MYSQL versienr: 9 t/m 45).
                        ErrorHandling(30122, Text, Me, "")

                    ElseIf intDB_Version > 45 Then

                        blMySQLConnectionIsConnected = True

                        Cursor = Cursors.Arrow

                        'Database DatabaseVersionerhogingErvoor
                        blConnectStatus = False

                        'DATABASE VERSIE CONTROLE (huidige versie MYSQL versienr: 9 t/m 45).
                        ErrorHandling(30123, Text, Me, "")

                    End If


                Else

                    blMySQLConnectionIsConnected = True

                    blConnectStatus = False
                    Cursor = Cursors.Arrow

                    'DATABASE CONTROLE GEFAALD. Je gebruikt een server versie ouder dan 5.5.1.
                    ErrorHandling(30243, Text, Me, "")

                End If


            Else

                ' The server could not be opened. As for a missing MDB file, the entry is
                ' re-recorded with the unusable flag and removed from the recent submenu.
                blMySQLConnectionIsConnected = True
                blConnectStatus = False
                Cursor = Cursors.Arrow

                Focus()

                'Database bestaat niet.
                ErrorHandling(30138, Text, Me, "")

                'Verplaats database naar de recent gebruikte lijst.
                CreateEntryRecentlyUsedDatabase("MySQL", strReturnedDatabaseName, strReturnedIPAddress, CInt(strReturnedPortNR), strReturnedDatabaseUsername, strReturnedDatabaseUserpassword, True, CBool(blGlobalHostedMySQLIsUsed))

                Dim Item = DirectCast(tsmiMenuDatabase.DropDownItems("tsmiRecentlyUsedDatabases"), ToolStripMenuItem)

                Dim Menu As ToolStripMenuItem = Item.DropDownItems.Item(sender.name)
                Menu.Dispose()

            End If


        Else

            ' PostgreSQL and MSSQL tags also end here, although they are listed in the
            ' declarations.
            blConnectStatus = False
            Cursor = Cursors.Arrow

            ErrorHandling(99999, Text, Me, "") 'Formaat is niet geldig.

        End If


        'Verbinding is met succes gemaakt.
        If blConnectStatus = True Then

            'Geeft informatie, zoals database versie etc.
            subParameterLoadFromConfigTable()

            'Voer Parameter Conversion uit als je integratie met de cloud gebruikt.
            ParameterCheckAndConvert()

            ' Configuration parameters are loaded and converted before the desktop opens. This
            ' only happens when one of the branches above left blConnectStatus True.
            subOpenMuziekDatabaseDesktop()

            'Verberg loading icon.
            Cursor = Cursors.Arrow

            CustomMessagebox(Text, Me, "De database is succesvol geopend!", enumButtonType.TypeOK, enumIconType.TypeInformation)

        End If

        'Verberg loading icon.
        Cursor = Cursors.Arrow

    End Sub

    Private Sub tsmiDuplicerenAlbum_Click(sender As Object, e As EventArgs) Handles tsmiDuplicerenAlbum.Click
        'Album dupliceren.

        'Check of Frm_408 is geopend.
        Dim blOpen As Boolean = False

        ' A second Frm_408 is never opened while one exists. It is shown modally, so this handler
        ' waits until it closes.
        For Each frm As Form In Application.OpenForms()

            If frm.Name = "Frm_408" Then
                blOpen = True
            End If
        Next

        'Code to check if form is open.
        If blOpen = False Then

            'Open Frm_408.
            Dim frm As New Frm_408
            frm.ShowDialog()

        End If

    End Sub

    Private Sub tsmiGeavanceerdZoeken_Click(sender As Object, e As EventArgs) Handles tsmiGeavanceerdZoeken.Click
        'Geavanceerd Zoeken.

        'Check of Frm_108 is geopend.
        Dim blOpen As Boolean = False

        For Each frm As Form In Application.OpenForms()

            If frm.Name = "Frm_108" Then
                blOpen = True
            End If
        Next

        'Code to check if form is open.
        If blOpen = False Then

            'Open Frm_108.
            Dim frm As New Frm_108
            frm.MdiParent = Me
            frm.Show()

        Else

            'Is Frm_108 already open.
            Frm_108.Focus()

        End If

    End Sub

    Private Sub tsmiManageFiles_Click(sender As Object, e As EventArgs) Handles tsmiManageFiles.Click
        'Beheren bestanden.

        'Check of Frm_809 is geopend.
        Dim blOpen As Boolean = False

        ' Only one Frm_809 is allowed. When one is already open, the click does nothing and does
        ' not focus it.
        For Each frm As Form In Application.OpenForms()

            If frm.Name = "Frm_809" Then
                blOpen = True
            End If
        Next

        'Code to check if form is open.
        If blOpen = False Then

            'Open Frm_809.
            Dim frm As New Frm_809
            frm.MdiParent = Me
            frm.Show()

        End If

    End Sub

    Private Sub tsmiSearchAdvanced_Click(sender As Object, e As EventArgs) Handles tsmiSearchAdvanced.Click
        'Geavanceerd Zoeken.

        'Check of Frm_108 is geopend.
        Dim blOpen As Boolean = False

        For Each frm As Form In Application.OpenForms()

            If frm.Name = "Frm_108" Then
                blOpen = True
            End If
        Next

        'Code to check if form is open.
        If blOpen = False Then

            'Open Frm_108.
            Dim frm As New Frm_108
            frm.MdiParent = Me
            frm.Show()

        Else

            'Is Frm_108 already open.
            Frm_108.Focus()

        End If

    End Sub

    Private Sub tsmiAccountAanvragenActiveren_Click(sender As Object, e As EventArgs) Handles tsmiAccountAanvragenActiveren.Click
        'ACCOUNT AANVRAGEN of ACTIVEREN

        Dim Instance As New Frm_998(CBool(False))
        ' The old cloud password is handed over before ShowDialog, which blocks until Frm_998
        ' closes.
        Instance.interface_strOldCloudDatabasePassword = strOldCloudDatabasePassword

        Instance.ShowDialog()

    End Sub

    Private Sub tsmiAccountAanmelden_Click(sender As Object, e As EventArgs) Handles tsmiAccountAanmelden.Click
        'AANMELDEN.

        Dim Instance As New Frm_993
        Instance.ShowDialog()

    End Sub

    Private Sub tsmiAccountBewerken_Click(sender As Object, e As EventArgs) Handles tsmiAccountBewerken.Click
        'MUZIEKDATABASE ACCOUNT BEWERKEN.

        Dim Instance As New Frm_992
        Instance.ShowDialog()

    End Sub

    Private Sub tsmiPortDatabase_Click(sender As Object, e As EventArgs) Handles tsmiPortDatabase.Click

        Dim Instance As New Frm_352
        Instance.ShowDialog()

    End Sub

End Class
