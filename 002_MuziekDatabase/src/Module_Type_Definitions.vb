''' <summary>
''' Shared type definitions for the program. Enumerations give fixed Integer codes for database
''' action results, modify scope and attribute, form modes, medium, entity and artist kinds, Discogs
''' state and pending account confirmations. Two structures carry per-file error flags and track
''' counts.
''' </summary>
Public Enum enumDatabaseAction As Integer
    Created = 0
    Deleted = 1
    Updated = 2
    NotModified = 3
End Enum

Public Enum enumModifyMode As Integer
    JustThisAlbumOrTrack = 0
    AllAlbumsAndTracks = 1
End Enum

Public Enum enumModifyAttribute As Integer
    TITLE = 0
    COMPOSER = 1
    GENRE = 2
    COUNTRY = 3
    CITY = 4
    QUALITY = 5
    LANGUAGE = 6
    PUBLISHER = 7
    VERSION = 8
    SHOP = 9
End Enum

Public Enum enumFormMode As Integer
    Add = 0
    Edit = 1
    EditCorrupted = 2
    AddCorrupted = 3
End Enum

''' <summary>
''' Each Boolean flags a separate error condition, so one file can carry several flags at once.
''' </summary>
Public Structure strucErrorAudioFile
    Dim FILENAME As String
    Dim ERROR_BNI As Boolean
    Dim ERROR_ALREADY_EXISTS_IN_DB As Boolean
    Dim ERROR_NO_AUDIOFILE As Boolean
    Dim ERROR_NOT_IN_SOURCEFOLDER As Boolean
    Dim ERROR_PATH_TOO_LONG As Boolean
    Dim ERROR_FILE_NOT_SELECTED_BY_USER As Boolean
    Dim ERROR_NO_TAGS As Boolean
End Structure

Public Enum enumMediumType As Integer
    Analoog = 0
    Digitaal = 1
    Harddisk = 2
    Unknown = 3
End Enum

Public Enum enumEntityType As Integer
    ARTIST = 0
    ALBUM = 1
    TRACK = 2
    COVER = 3
    LABEL = 4

End Enum

Public Enum enumArtistType As Integer
    PERSON = 0
    BAND = 1
End Enum

Public Structure strucListOfTracks
    Dim ARTIEST_ID As Integer
    Dim TITEL_ID As Integer
    Dim AANTALTRACKS As Short
End Structure

Public Enum enumDiscogsState As Integer
    [Unknown] = 0
    Wanted = 1
    InCollection = 2
End Enum

Namespace AccountFunctions
    ''' <summary>
    ''' This enum sits inside the AccountFunctions namespace, so code outside it must qualify the
    ''' name.
    ''' </summary>
    Public Enum enumAccountPendingConfirmation As Integer
        None = 0
        PasswordReset = 1
        UserNameReset = 2
    End Enum
End Namespace
