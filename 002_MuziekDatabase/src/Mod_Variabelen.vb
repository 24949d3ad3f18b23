' Holds the application-wide state that every form and module shares. This covers version
' constants, database connection settings, and the live Access (OleDb) and MySQL connection
' objects. It also covers user preferences filled from configuration, external service keys and
' small data-carrier types. Three properties do more than store a value. Assigning the MySQL
' connection warns the user when the new connection is not open. Assigning the connect status
' refreshes the main form's status bar, menus and connection timer, and enables or disables other
' open forms. Assigning the account state recolours the account label on the main form. Because
' these setters touch Frm_000 controls directly, assign them only once the main form exists and
' only from the UI thread.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Public Module Mod_variabelen
    ' -------------------------------
    ' Applicatie info
    ' -------------------------------
    Public Const intDBVersie As Int16 = 45

    Public Const strAppVersie As String = "2024"
    ''' <summary>
    ''' Despite the int prefix this constant is a String, so any caller needing a date must parse
    ''' the text itself.
    ''' </summary>
    Public Const intAppReleaseDate As String = "09-03-2024"
    Public Const strAppVersieCompleet As String = "9.5.2.2"
    Public Const strAppVersionNew As String = "2024.1.1"

    ' -------------------------------------------------
    ' Globale Database variabelen - mdb en Mysql
    ' -------------------------------------------------
    Public pub_DB_ConnectionString As String
    ''' <summary>
    ''' The connect-status setter compares this against the exact, case-sensitive literals "MDB" and
    ''' "MySQL"; any other value leaves the database-type label showing its previous text.
    ''' </summary>
    Public pub_DB_Server_Type As String
    Public pub_DB_Port As String
    Public pub_DB_DatabaseName As String
    Public pub_DB_Host As String
    Public pub_DB_User As String
    Public pub_DB_Password As String
    ''' <summary>
    ''' Mono has no OleDb (its constructor throws, which would stop this whole module from loading),
    ''' so there it stays Nothing; opening an Access database creates it when it is missing.
    ''' </summary>
    Public pub_MDB_DatabaseVerbinding As OleDbConnection = If(Type.GetType("Mono.Runtime") Is Nothing, New OleDbConnection, Nothing)
    ''' <summary>
    ''' The backing field is Public, so writing it directly replaces the connection without the
    ''' open-state check in the property below.
    ''' </summary>
    Public _MySQL_DatabaseVerbinding As New MySqlConnection
    Public Property pub_MySQL_DatabaseVerbinding() As MySqlConnection
        Get
            Return _MySQL_DatabaseVerbinding
        End Get
        Set(ByVal value As MySqlConnection)
            ' The new connection is stored first, so the state check that follows reads it back
            ' through the getter rather than the old connection.
            _MySQL_DatabaseVerbinding = value

            ' Any state other than Open shows the error box, including Closed, Connecting and
            ' Broken. The message only informs: the assignment above has already taken effect and
            ' is not undone.
            If Not pub_MySQL_DatabaseVerbinding.State = ConnectionState.Open Then
                Mod_Foutafhandeling.CustomMessagebox("Database verbinding", Frm_000, "De verbinding met de database is verbroken!", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeError)
            End If
        End Set
    End Property

    Public blUpgrading As Boolean
    Public strDatabaseLocatie As String

    Public pub_DB_DefaultCommandTimeOut As Integer = 300

    ' --------------------------------------------------------------
    '   Shared variables
    ' ---------------------------------------------------------------
    Public _blConnectStatus As Boolean
    ''' <summary>
    ''' Setting this drives the main form's reaction to connecting or disconnecting. It updates the
    ''' two status labels, then the menus and toolbar, then the connection timer, then every other
    ''' open form's Enabled flag, in that order.
    ''' </summary>
    Public Property blConnectStatus() As Boolean
        Get
            Return _blConnectStatus
        End Get
        Set(ByVal value As Boolean)
            _blConnectStatus = value

            ' For example, a server type of "mysql" in lower case sets neither type text, so the
            ' label keeps its old value, yet the database-name label is still refreshed.
            If blConnectStatus = True Then
                If pub_DB_Server_Type = "MDB" Then
                    Frm_000.tsslDatabaseType.Text = "Database type: Microsoft Access Database"
                Else
                    If pub_DB_Server_Type = "MySQL" Then
                        Frm_000.tsslDatabaseType.Text = "Database type: MySQL Server"
                    End If
                End If
                Frm_000.tsslDatabaseName.Text = "Database: " & pub_DB_DatabaseName
            Else
                Frm_000.tsslDatabaseType.Text = "Database type: -"
                Frm_000.tsslDatabaseName.Text = "Database: -"
            End If

            ' Forms aanpassen aan geconnecteerd status
            Frm_000.DoInitializeMenuAndToolBar(_blConnectStatus, pub_DB_Server_Type)

            ' Timer op applicatieniveau en actief indien connectie actief
            If _blConnectStatus = True Then
                If Not blGlobalDisableTimerConnection Then
                    Frm_000.tmrDatabaseConnection.Enabled = True
                Else
                    Frm_000.tmrDatabaseConnection.Enabled = False
                End If
            Else
                Frm_000.tmrDatabaseConnection.Enabled = False
            End If


            ' Indien geen connectie dan alle individuele formulieren in read only modus zetten
            For Each myForm As Form In Application.OpenForms
                If myForm.Name <> "Frm_000" And myForm.Name <> "Frm_012" And myForm.Name <> "Frm_997" And myForm.Name <> "Frm_002" Then
                    myForm.Enabled = blConnectStatus
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' The default enum value is Unknown (0), so this field starts as Unknown. Because the property
    ''' setter has not run at that point, the account label is not coloured until the first
    ''' assignment.
    ''' </summary>
    Public _mdaAccountState As MuziekDatabaseAccount.AccountState
    ''' <summary>
    ''' Setting this updates the account panel on the main form's status bar: the background colour
    ''' encodes the state and the text shows the stored user name.
    ''' </summary>
    Public Property mdaGlobalAccountState() As MuziekDatabaseAccount.AccountState
        Get
            Return _mdaAccountState
        End Get
        Set(ByVal value As MuziekDatabaseAccount.AccountState)
            _mdaAccountState = value

            ' Only five states have a case. PasswordReset and SERVER_ERROR match none, so the
            ' field changes but the label keeps its previous colour and text.
            Select Case _mdaAccountState
                Case Is = MuziekDatabaseAccount.AccountState.Activated
                    ' An activated account with no stored password hash gets a light-blue
                    ' background instead of the normal control colour; the text is the same either
                    ' way.
                    If My.Settings.acc_password_hash = "" Then
                        Frm_000.tsslAccount.BackColor = Color.LightBlue
                        Frm_000.tsslAccount.Text = "Account: " & My.Settings.acc_username
                    Else
                        Frm_000.tsslAccount.BackColor = SystemColors.Control
                        Frm_000.tsslAccount.Text = "Account: " & My.Settings.acc_username
                    End If

                Case Is = MuziekDatabaseAccount.AccountState.Deleted
                    Frm_000.tsslAccount.BackColor = Color.Red
                    Frm_000.tsslAccount.Text = "Account: " & My.Settings.acc_username
                Case Is = MuziekDatabaseAccount.AccountState.Expired
                    Frm_000.tsslAccount.BackColor = Color.Yellow
                    Frm_000.tsslAccount.Text = "Account: " & My.Settings.acc_username
                Case Is = MuziekDatabaseAccount.AccountState.Requested
                    Frm_000.tsslAccount.BackColor = Color.RoyalBlue
                    Frm_000.tsslAccount.Text = "Account: " & My.Settings.acc_username
                Case Is = MuziekDatabaseAccount.AccountState.Unknown
                    Frm_000.tsslAccount.BackColor = Color.Red
                    ' Unknown is the only state that checks for an empty user name. Every other
                    ' branch appends the name unconditionally, which yields the same text when the
                    ' name is empty.
                    If My.Settings.acc_username <> "" Then
                        Frm_000.tsslAccount.Text = "Account: " & My.Settings.acc_username
                    Else
                        Frm_000.tsslAccount.Text = "Account: "
                    End If
            End Select
        End Set
    End Property

    Public blDatabaseConnectionLost As Boolean

    ' -------------------------------
    ' Data uit de MuziekDatabaseAccount.xml file
    ' Deze dient aan MuziekDb.Settings gekoppeld te worden
    ' -------------------------------
    Public strHostnameCurrentSystem As String
    Public strWindowsUser As String

    ''' <summary>
    ''' These are the per-user token pair, kept separate from the application-wide consumer key and
    ''' token declared further down.
    ''' </summary>
    Public strDiscogsUserToken As String
    Public strDiscogsUserTokenSecret As String

    ' ==== Parameter.xml ====================================
    ' Globale parameters
    Public blGlobalAutoSizeColumns As Boolean
    Public blGlobalUseEigenSchijf As Boolean

    ' BNI
    ' - betreft de standaard waarde tijdens het importeren 
    '   en daarmee het toepassen van een standaard waarde
    ' - cboBNI_ImportMode heeft dezelfde waarden als de volgende onderstaande
    Public intGlobalBNI_ImportSequence As Int16
    Public dbGlobalBNI_OffsetStart As Double
    Public dbGlobalBNI_OffsetEnd As Double

    ' HarddiskAudio
    ' - betreft HDA (Harddisk Audio) tijdens het mappen van audiobestanden naar 
    ' - een standaard waarde en het al of niet gebruik maken van de bestands-
    ' - naam voordat de audio wordt genormaliseerd.
    Public intGlobalHDA_ArtiestGenreID As Int32
    Public intGlobalHDA_TrackGenreID As Int32
    Public blGlobalHDA_ConfigComplete As Boolean
    Public blGlobalHDA_TrackUseTagGenre As Boolean
    Public blGlobalHDA_ArtiestUseTagGenre As Boolean

    ' Backup 
    Public blGlobalBackUp_CreateByExit As Boolean
    Public blGlobalBackUp_DeleteByExit As Boolean
    Public intGlobalBackUp_DeleteIntervalAmount As Int16

    ' SpecialSectionsConvert
    ' - betreft de Special Section Convert Option in BulkNameImport
    Public intGlobalTxtConvert_Artist_ArtistName As Int16
    Public intGlobalTxtConvert_Artist_ArtistGenre As Int16
    Public intGlobalTxtConvert_Artist_Country As Int16
    Public intGlobalTxtConvert_Artist_City As Int16
    Public intGlobalTxtConvert_Artist_Language As Int16

    Public intGlobalTxtConvert_Album_Artist As Int16
    Public intGlobalTxtConvert_Album_Title As Int16
    Public intGlobalTxtConvert_Album_Genre As Int16
    Public intGlobalTxtConvert_Album_Label As Int16
    Public intGlobalTxtConvert_Album_Uitvoering As Int16
    Public intGlobalTxtConvert_Album_FilmTitel As Int16
    Public intGlobalTxtConvert_Album_Language As Int16
    Public intGlobalTxtConvert_Album_Shop As Int16
    Public intGlobalTxtConvert_Album_Quality As Int16

    Public intGlobalTxtConvert_Track_Artist As Int16
    Public intGlobalTxtConvert_Track_Title As Int16
    Public intGlobalTxtConvert_Track_Uitvoering As Int16
    Public intGlobalTxtConvert_Track_Composer As Int16
    Public intGlobalTxtConvert_Track_Genre As Int16
    Public intGlobalTxtConvert_Track_CoverArtist As Int16
    Public intGlobalTxtConvert_Track_CoverTitle As Int16
    Public intGlobalTxtConvert_Track_FilmTitel As Int16
    Public intGlobalTxtConvert_Track_Trefwoord As Int16
    Public intGlobalTxtConvert_Track_Language As Int16
    Public intGlobalTxtConvert_Track_Quality As Int16
    Public intGlobalTxtConvert_Track_MuziekUitgever As Int16
    ' MainDataView
    ' - betreft de instellingen in de MainDataView
    Public intGlobalMDV_SortSequence_Born As Int16
    Public intGlobalMDV_SortSequence_Deceased As Int16
    Public intGlobalMDV_SortSequence_LastViewed As Int16
    Public intGlobalMDV_SortSequence_LastAdded As Int16
    Public blGlobalMDV_Refresh_LastViewed As Boolean
    Public blGlobalMDV_Refresh_LastAdded As Boolean
    Public blGlobalMDV_Gallery_IsShown_Artist As Boolean
    Public blGlobalMDV_Gallery_IsShown_Album As Boolean
    Public intGlobalMDV_Gallery_RefreshInterval As Int16
    Public intGlobalMDV_PictureBoxSize_Artist As Int16
    Public intGlobalMDV_PictureBoxSize_Album As Int16

    ' MainDataView - OlbBeheersingspaneel
    Public intGlobalMDV_SplitterDistance_Vertical As Int32
    Public intGlobalMDV_SplitterDistance_Horizontal As Int32
    Public blGlobalMDV_OLB_IsVisible_Born As Boolean
    Public blGlobalMDV_OLB_IsLarge_Born As Boolean
    Public blGlobalMDV_OLB_IsVisible_Deceased As Boolean
    Public blGlobalMDV_OLB_IsLarge_Deceased As Boolean
    Public blGlobalMDV_OLB_IsVisible_LastViewed As Boolean
    Public blGlobalMDV_OLB_IsLarge_LastViewed As Boolean
    Public blGlobalMDV_OLB_IsVisible_LastAdded As Boolean
    Public blGlobalMDV_OLB_IsLarge_LastAdded As Boolean
    Public blGlobalMDV_OLB_IsVisible_WishList As Boolean
    Public blGlobalMDV_OLB_IsLarge_WishList As Boolean
    Public intGlobalMDV_List_Amount_Artists As Int16
    Public intGlobalMDV_List_Amount_Albums As Int16
    Public intGlobalMDV_List_Amount_Tracks As Int16

    ' MainDataView - OlbBeheersingspaneel
    Public blGlobalMDV_Gallery_IsShown_Birthday As Boolean
    Public blGlobalMDV_Gallery_IsShown_Deceased As Boolean
    Public blGlobalMDV_Gallery_IsShown_QuickSearch As Boolean

    ' De Copy Wizard 
    Public blGlobalWACCopyTrackData As Boolean
    Public blGlobalWACCopyQuality As Boolean
    Public blGlobalWACCopyLanguage As Boolean
    Public blGlobalWACCopyGenre As Boolean
    Public blGlobalWACCopyYear As Boolean
    Public blGlobalWACCopyRemastered As Boolean
    Public blGlobalWACCopyUnmastered As Boolean
    Public blGlobalWACCopyUitvoering As Boolean


    Public blGlobalACY_AutoCompleteYear As Boolean
    Public chrGlobalACY_AutoCompleteYearChar As String = ""
    Public blGlobalClusterIdenticalTracks As Boolean
    Public blGlobalClusterIdenticalTracksExpanded As Boolean
    Public blGlobalMediumnummerPerMediumtype As Boolean
    Public intGlobalMaxResultItems As Int32
    Public strGlobalExternalAudioEditor As String
    Public blGlobalConfirmOnClosingApp As Boolean
    Public blGlobalAutoResizeMainAlbumImage As Boolean
    Public intGlobalTrackNotation_Value As Int16
    Public intGlobalBirthdayNotation As Int16
    Public intGlobalDeceasedNotation As Int16
    Public blGlobalUseGoogleLikeSearch As Boolean
    Public blGlobalConcatArtistTitleVersionTrack As Boolean
    ' Text editor 
    Public strGlobalTxtEditor_Font As String = ""
    Public strGlobalTxtEditor_FontSize As String = ""
    Public strGlobalTxtEditor_FontColor As String = ""

    ' ------
    ' Host Mysql Server
    Public blGlobalHostedMySQLIsUsed As Boolean
    Public strGlobalHostedMySQLUserName As String
    Public strGlobalHostedMySQLFriendlyUserName As String

    ''' <summary>
    ''' Defaults for the hosted server, held as strings; the port is the standard MySQL port and
    ''' must be converted if an integer is needed.
    ''' </summary>
    Public strGlobalHostedMySQLHostName As String = "db-server.example"
    Public strGlobalHostedMySQLPort As String = "3306"
    Public strGlobalHostedMySQLSysAdminUserName As String = "md_app_admin"
    Public strGlobalHostedMySQLSysAdminPassword As String = "YOUR_MYSQL_ADMIN_PASSWORD"
    ' -----------------------------
    ' Discogs
    Public blGlobalDiscogsAuthorizedForAccount As Boolean
    Public strGlobalDiscogsUserName As String
    ''' <summary>
    ''' The sync moment is kept as text, not a DateTime, so callers format and parse it themselves.
    ''' </summary>
    Public strGlobalDiscogsSynchronizedDateTime As String = ""
    Public intGlobalDiscogsDownloadImages As Int16 = 0

    ' Instellingen
    ' Toevoeging 7 januari 2023 verplaatsen naar de menu ontwikkelen
    Public blGlobalEnableMoveTracks As Boolean

    ' SessionID begin tijd
    Public strSessionID As String
    Public dtSessionStart As DateTime
    Public dtSessionEnd As DateTime

    ''' <summary>
    ''' The list is created when the module initialises, so it is not Nothing unless reassigned. Its
    ''' items are class instances, so changing an item after adding it also changes the stored
    ''' entry.
    ''' </summary>
    Public myDataBaseItems As New List(Of strucDeleteCollectionItems)

    ''' <summary>
    ''' Despite the struc prefix this is a class, with reference semantics, so list entries are
    ''' shared objects rather than copies.
    ''' </summary>
    Public Class strucDeleteCollectionItems
        Public strType As String
        Public strRecord As String
        Public intIDX As Integer
    End Class

    ''' <summary>
    ''' The explicit values keep integer conversions stable: CType(2, FilmType) gives TVSerie, and
    ''' reordering the members would not change stored numbers.
    ''' </summary>
    Public Enum FilmType As Int32
        Film = 0
        Musical = 1
        TVSerie = 2
        Opera = 3
    End Enum

    ''' <summary>
    ''' The film type is held as a String rather than the FilmType enum, so converting between the
    ''' two is left to the caller.
    ''' </summary>
    Public Class class_FilmData
        Public intFilmID As Integer
        Public strFilmType As String
        Public strFilmName As String
        Public strFilmYear As String
    End Class

    ' DataGridView colors
    Public clrEvenRow As Color = Color.FromArgb(214, 245, 214)
    Public clrUnEvenRow As Color = Color.FromKnownColor(KnownColor.Window)
    Public clrChildRow As Color = Color.PaleGreen

    ' Temp file - Harddisk Audio
    Public strConvertToHarddiskAudioPathSource As String = ""
    Public strConvertToHarddiskAudioPathTarget As String = ""
    Public blConvertToHarddiskAudioToAlbum As Boolean = True
    ''' <summary>
    ''' Without an As clause a module field is typed Object, so this holds a boxed Integer 1 and any
    ''' comparison with it is resolved at run time.
    ''' </summary>
    Public intConvertToHarddiskAudioRenameOption = 1

    ''' <summary>
    ''' Being a Structure, each assignment copies the four IDs. Changing one inside a List requires
    ''' reading the element, editing the copy and writing it back.
    ''' </summary>
    Public Structure MyCredits
        Dim intCreditVerzamelingID As Integer
        Dim intCreditID As Integer
        Dim intArtiestID As Integer
        Dim intRolID As Integer
    End Structure

    ''' <summary>
    ''' Also a value type, so a changed blIsLinkedWithTrack must be written back to the collection
    ''' holding it to be seen there.
    ''' </summary>
    Public Structure arHDA_AudioFileCollection
        Dim intID As Integer
        Dim strAudioFile As String
        Dim blIsLinkedWithTrack As Boolean
    End Structure

    Public lstParameters As New List(Of class_Parameter)

    ' Testmode is true (r/o and demo database) : False
    Public blTestMode As Boolean = False

    ' GlobalParameters
    Public str_oauth_version As String = "1.0"
    Public str_oauth_signature_method As String = "PLAINTEXT"

    ' Discogs - apps
    Public strConsumerKey As String = "YOUR_DISCOGS_CONSUMER_KEY"
    Public strConsumerSecret As String = "YOUR_DISCOGS_CONSUMER_SECRET"
    Public strMuziekDatabaseToken As String = "YOUR_DISCOGS_TOKEN"
    Public strMuziekDatabaseTokenSecret As String = "YOUR_DISCOGS_TOKEN_SECRET"

    ' Special sections
    Public lstGlobalBNISpecialSections As New List(Of ClassFileNameImportSpecialSections)

    ''' <summary>
    ''' The handles object is constructed during module initialisation, that is, the first time any
    ''' member of this module is touched.
    ''' </summary>
    Public bnphGlobalBassNetPluginHandles As New BassNetPluginHandles

    ' EigonSchijfBase
    Public strGlobalEigenSchijfLabel As String = ""

    ' -----------------------------------------------------------------
    ' Batch exports en imports - Track Name - gevuld in Mod_Configuraties - ReadConfiguratieGegevens
    ' -----------------------------------------------------------------
    Public strGlobalModifyMultipleTracks_ARTIEST As String = ""
    Public strGlobalModifyMultipleTracks_TITEL As String = ""
    Public strGlobalModifyMultipleTracks_UITVOERING As String = ""
    Public strGlobalModifyMultipleTracks_COMPONIST As String = ""
    Public strGlobalModifyMultipleTracks_GENRE As String = ""
    Public strGlobalModifyMultipleTracks_JAAR As String = ""
    Public strGlobalModifyMultipleTracks_TREFWOORD As String = ""
    Public strGlobalModifyMultipleTracks_TAAL As String = ""
    Public strGlobalModifyMultipleTracks_COVER As String = ""
    Public strGlobalModifyMultipleTracks_FILM_TV_MUSICAL As String = ""
    Public strGlobalModifyMultipleTracks_INTRO As String = ""
    Public strGlobalModifyMultipleTracks_OUTRO As String = ""
    Public strGlobalModifyMultipleTracks_NUMMER1 As String = ""
    Public strGlobalModifyMultipleTracks_GEREMASTERD As String = ""
    Public strGlobalModifyMultipleTracks_ONGEMASTERD As String = ""
    Public strGlobalModifyMultipleTracks_SINGLEVERSIE As String = ""
    Public strGlobalModifyMultipleTracks_CHECK1 As String = ""
    Public strGlobalModifyMultipleTracks_CHECK2 As String = ""
    Public strGlobalModifyMultipleTracks_CHECK3 As String = ""
    Public strGlobalModifyMultipleTracks_CHECK4 As String = ""
    Public strGlobalModifyMultipleTracks_CHECK5 As String = ""
    Public strGlobalModifyMultipleTracks_WAARDERING As String = ""
    Public strGlobalModifyMultipleTracks_EIGENSCHIJF As String = ""
    Public strGlobalModifyMultipleTracks_MUZIEKUITGEVER As String = ""
    Public strGlobalModifyMultipleTracks_TRACKCREDITS As String = ""
    Public strGlobalModifyMultipleTracks_AUDIOFRAGMENTEN As String = ""
    Public strGlobalModifyMultipleTracks_TRACKINFO As String = ""

    ' -----------------------------------------------------------------
    ' Mappenstructuur - gevuld in Mod_Configuraties - ReadConfiguratieGegevens
    ' -----------------------------------------------------------------
    Public strGlobalBNI_SectionDiscriminator As String = ""
    Public strGlobalBNI_Location As String = ""
    Public strGlobalBNI_SpecialSections As String = ""
    Public strGlobalFolderAlbumCover As String = ""
    Public strGlobalFolderArtistFoto As String = ""
    Public strGlobalFoldersAudioSnippets As String = ""
    Public strGlobalFolderlabelLogo As String = ""
    Public strGlobalBackUp_Location As String = ""
    Public strGlobalBackUp_LastDate As String = ""
    Public strGlobalBackUp_DeleteIntervalDayOrMonth As String = ""

    ' Menus 
    Public strGlobalFormAtStartupOfApplication As String = ""

    ' ---------------------------------------------------------
    ' Access
    '-----------------------------------------------------------
    Public strGlobalAccess2k16Password = "YOUR_ACCESS_DATABASE_PASSWORD"

    ' -----------------------------------------------------------------
    ' Commandline
    ' -----------------------------------------------------------------
    ' Opstarten vanuit de comandline en daarvan de grootte van het 
    ' operationele lees- en schrijfbuffer
    Public intGlobalCommandLineArgumentFSWBufferSize As Integer = 4096
    Public blCommandLineArgumentSkipAppLogging As Boolean = False

    ' Logbestanden schrijven
    Public blGlobalLogToFile As Boolean = False
    Public blGlobalLogToFile_SQL As Boolean = False

    ' Logging file
    Public swLogFile As IO.StreamWriter


    ' =============================================================
    '   Controles ten behoeve van toegang tot de applicatie
    ' =============================================================

    ' Controleer het gebruikersaccount
    Public blGlobalSkipAccountCheck As Boolean = False

    ' disable timer controle of verbinding met server nog actief is
    Public blGlobalDisableTimerConnection As Boolean = False

    ' Controleer tijd via internet in plaats van computer datum en tijd
    Public blGlobalSkipInternetTime As Boolean = False

    ' Haal tijd op bij: https://www.timeapi.io/api/Time/current/zone?timeZone=Europe/Amsterdam

    ' Controlle of db server beschikbaar is - toevoeging 10 juni 2023
    Public strGlobalCloudServerIPAddress As String = ""
    Public strGlobalIPRegistryAPI As String = "YOUR_IPREGISTRY_API_KEY"
    Public strGlobalIPRegistryAPITest As String = "YOUR_IPREGISTRY_TEST_API_KEY"
    Public strGlobalIPGeolocationAPIKey As String = "YOUR_IPGEOLOCATION_API_KEY"

End Module

''' <summary>
''' The disc or side is text, so values other than digits fit, while the track number is a 16-bit
''' integer.
''' </summary>
Public Class DiscogsDiscAndTrackNumber
    Public strDiscOrSide As String
    Public intTrackNumber As Int16
End Class

Public Class MuziekDatabaseAccount
    ''' <summary>
    ''' The explicit numbers make the stored or transmitted integer map to a fixed state: 0 is
    ''' Unknown and is also the value any uninitialised AccountState field starts with.
    ''' </summary>
    Public Enum AccountState As Int32
        Unknown = 0
        Requested = 1
        Activated = 2
        Expired = 3
        Deleted = 4
        PasswordReset = 5
        SERVER_ERROR = 6
    End Enum
End Class

' Controleer status van een actie naar de database
Public Class bniItem
    Public intDisc As Int16
    Public intTrackNumber As Int16
    Public strArtist As String
    Public strTitle As String
    Public strTrackInfo As String
    Public strTrackTijd As String
    Public intError As Int16
End Class

' Json encoderen
Public Class class_Parameter
    ''' <summary>
    ''' This is a plain item/value string pair; a list of these is held in lstParameters.
    ''' </summary>
    Public strItem As String
    Public strItemValue As String
End Class
