''' <summary>
''' Plain data holders for Discogs releases, tracks, artists, labels, images, collection folders and
''' paging. Lower-case fields such as resource_url, instance_id and catno mirror the key names of
''' Discogs JSON. The str- and int-prefixed classes carry values the program keeps for itself, such
''' as collection locations, account tokens and assembled release details. The list wrappers pair a
''' page of items with a class_DiscogsPagination, so callers can keep requesting pages.
''' </summary>
Public Class JSONDiscogsFormats
    Public name As String   'CD, Album, etc,
    Public qty As String
End Class
Public Class JSONDiscogsArtists
    Public name As String
    Public join As String
    Public tracks As String
    Public role As String
    Public anv As String
End Class
Public Class JSONDiscogsLabels
    Public name As String
    Public catno As String
End Class
Public Class JSONDiscogsImages
    Public uri As String
    Public height As Integer
    Public width As Integer
End Class
''' <summary>
''' One track entry. artists and extraartists reuse JSONDiscogsArtists, and sub_tracks holds nested
''' entries that carry only position, title and duration.
''' </summary>
Public Class JSONDiscogsTrackList
    Public duration As String
    Public position As String
    Public title As String

    Public artists As List(Of JSONDiscogsArtists)
    Public extraartists As List(Of JSONDiscogsArtists)
    Public sub_tracks As List(Of JSONDiscogsSubTrackList)

End Class

Public Class JSONDiscogsSubTrackList
    Public position As String
    Public title As String
    Public duration As String
End Class

''' <summary>
''' Full release record with id, title and year plus lists of artists, formats, tracks, images,
''' labels, genres and styles. It is declared Friend, so unlike its neighbours it is visible only
''' inside this assembly.
''' </summary>
Friend Class JSONDiscogsSelectedAlbumData
    Public id As Integer                'Id van release
    Public artists As List(Of JSONDiscogsArtists)
    Public title As String
    Public year As String               'Jaar
    Public formats As List(Of JSONDiscogsFormats)
    Public tracklist As List(Of JSONDiscogsTrackList)
    Public country As String            'Country where release is made
    Public released As String           'Date of release: 2002, 2002-01-01
    Public extraartists As List(Of JSONDiscogsArtists)
    Public genres As List(Of String)    'Alternative
    Public notes As String              'Copyright information
    Public images As List(Of JSONDiscogsImages)
    Public labels As List(Of JSONDiscogsLabels)
    Public styles As List(Of String)    'Genre details
    Public uri As String

End Class

Public Class classDiscogsListOfArtistsItem
    Public title As String
    Public resource_url As String
    Public thumb As String 'Artist
    Public id As Integer
    Public images As String
End Class

''' <summary>
''' Locates one copy of a release in a collection by its release, folder and instance ids.
''' intErrorNumber is an Int16 result code.
''' </summary>
Public Class class_DiscogsCollectionData
    Public intDiscogsReleaseCode As Integer
    Public intDiscogsFolderID As Integer
    Public intDiscogsInstanceID As Integer
    Public intErrorNumber As Int16
End Class

''' <summary>
''' Keeps both the temporary token pair and the definitive token pair, alongside strCode and the
''' PIN-code URL.
''' </summary>
Public Class class_DiscogsRequestAccountData
    Public strDiscogsTempToken As String
    Public strDiscogsTempTokenSecret As String
    Public strDiscogsDefToken As String
    Public strDiscogsDefTokenSecret As String
    Public strCode As String
    Public intErrorNumber As Int16
    Public strGetPinCodeURL As String
End Class

Public Class JSONDiscogsCollectionData
    Public instance_id As Integer
    Public resource_url As String
End Class

Public Class JSONDiscogsIdentity
    Public username As String
    Public consumer_name As String
End Class

Public Class class_DiscogsGetCollectionItem
    Public id As Integer
    Public instance_id As Integer
    Public folder_id As Integer
End Class

Public Class class_DiscogsCollectionFolders
    Public id As Integer
    Public count As Integer
    Public name As String
    Public resource_url As String
End Class

''' <summary>
''' Collection entry as listed per folder. The artists, title and year sit inside basic_information
''' rather than on the entry itself.
''' </summary>
Public Class class_DiscogsCollectionItemByFolderData
    Public instance_id As Integer
    Public rating As Int16
    Public basic_information As class_DicogsCollectionListItemBasicInformation
    Public folder_id As Integer
    Public id As Integer
End Class

''' <summary>
''' Flattened collection row in which artist and title are single strings instead of the nested
''' basic_information.
''' </summary>
Public Class class_DiscogsOnlineCollectionListItem
    Public id As Integer
    Public instance_id As Integer
    Public folder_id As Integer
    Public rating As Int16
    Public artist As String
    Public title As String
End Class

Public Class class_DicogsCollectionListItemBasicInformation
    Public artists As List(Of JSONDiscogsArtists)
    Public title As String
    Public year As String
End Class

''' <summary>
''' Shared by the three list wrappers below, each of which pairs a list of items with these
''' counters.
''' </summary>
Public Class class_DiscogsPagination
    Public items As Integer
    Public pages As Integer
    Public page As Integer
End Class

''' <summary>
''' Release details with images kept as plain strings and tracks as ClassFileNameImport entries.
''' </summary>
Public Class class_DiscogsReleaseDetails
    Public strUri As String
    Public strAlbumArtiest As String
    Public strAlbumTitel As String
    Public strAlbumGenre As String
    Public strAlbumJaar As String
    Public strDiscogsFormat As String
    Public strDiscogsQuantity As String
    Public strAlbumInformation As String
    Public lstOfAlbumImages As List(Of String)
    Public lstOfReleaseTracks As List(Of ClassFileNameImport)
    Public strCountry As String
End Class

''' <summary>
''' format is a flat list of strings, while formats holds the structured entries with name, quantity
''' and descriptions.
''' </summary>
Public Class class_DiscogsReleasesListItem
    Public id As Integer
    Public catno As String
    Public country As String
    Public title As String
    Public strAlbumArtist As String
    Public strAlbumTitle As String
    Public year As String
    Public format As List(Of String)
    Public formats As List(Of class_DiscogsReleaseListItemFormatItem)
End Class

Public Class class_DiscogsReleaseListItemFormatItem
    Public name As String
    Public qty As String
    Public descriptions As List(Of String)
End Class

Public Class classDiscogsReleaseListItemNew
    Public ListOfItems As List(Of class_DiscogsReleasesListItem)
    Public PaginationInfo As class_DiscogsPagination
End Class

Public Class class_DiscogsArtistRelease
    Public id As Integer
    Public title As String
    Public year As String
    Public role As String
End Class

Public Class classDiscogsReleasesOfArtist
    Public ListOfItems As List(Of class_DiscogsArtistRelease)
    Public PaginationInfo As class_DiscogsPagination
End Class

Public Class classDiscogsListOfArtists
    Public ListOfItems As List(Of classDiscogsListOfArtistsItem)
    Public PaginationInfo As class_DiscogsPagination
End Class

Public Class classDiscogsSimpleArtistInfo
    Public name As String
    Public id As Integer
End Class

Public Class classDiscogsSimpleArtistInfoThumbItem
    ''' <summary>
    ''' Typed as Object, so whatever value this field receives is kept without conversion to a fixed
    ''' type.
    ''' </summary>
    Public uri150 As Object
End Class

Public Class classDiscogsGroups
    Public name As String
    Public id As Integer
End Class

''' <summary>
''' Artist profile with lists of URLs, images and groups. The images reuse JSONDiscogsImages, so
''' each one carries its uri, height and width.
''' </summary>
Public Class classDiscogsArtistDetails
    Public id As Integer
    Public profile As String
    Public releases_url As String
    Public name As String
    Public uri As String
    Public urls As List(Of String)
    Public images As List(Of JSONDiscogsImages)
    Public groups As List(Of classDiscogsGroups)

    Public realname As String

End Class
