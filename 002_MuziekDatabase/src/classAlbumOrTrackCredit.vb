''' <summary>
''' Holds one credit of an album or track for its main artist. It stores the artist and title IDs
''' and names, a list of individual credit lines and a DatabaseAction marker. Nothing is computed
''' here: callers fill the properties. The only logic is an identity predicate for finding a credit
''' in a List(Of classAlbumOrTrackCredit). Each credit line in ListOfCredits carries its own
''' DatabaseAction, separate from the one on the credit itself.
''' </summary>
Public Class classAlbumOrTrackCredit
    Private _CreditType As TypeOfCredit
    Private _MainArtistID As Int32
    Private _MainArtistName As String
    Private _MainTitleID As Int32
    Private _MainTitle As String
    ''' <summary>
    ''' Stays Nothing until ListOfCredits is assigned, so callers must set a list before adding
    ''' credit lines to it.
    ''' </summary>
    Private _ListOfCredits As List(Of classAlbumOrTrackCreditItem)
    Private _AlbumOrTrackID As Int32
    Private _CreditCollectionID As Int32
    Private _Uitvoering As String
    Private _DatabaseAction As enumDatabaseAction

    Public Property ListOfCredits As List(Of classAlbumOrTrackCreditItem)
        Get
            Return _ListOfCredits
        End Get
        Set(ByVal value As List(Of classAlbumOrTrackCreditItem))
            _ListOfCredits = value
        End Set
    End Property


    Public Property DatabaseAction As enumDatabaseAction
        Get
            Return _DatabaseAction
        End Get
        Set(ByVal value As enumDatabaseAction)
            _DatabaseAction = value
        End Set
    End Property

    Public Property CreditType As TypeOfCredit
        Get
            Return _CreditType
        End Get
        Set(ByVal value As TypeOfCredit)
            _CreditType = value
        End Set
    End Property

    Public Property MainArtistID As Int32
        Get
            Return _MainArtistID
        End Get
        Set(ByVal value As Int32)
            _MainArtistID = value
        End Set
    End Property

    Public Property MainArtistName As String
        Get
            Return _MainArtistName
        End Get
        Set(ByVal value As String)
            _MainArtistName = value
        End Set
    End Property

    Public Property Uitvoering() As String
        Get
            Return _Uitvoering
        End Get

        Set(ByVal value As String)
            _Uitvoering = value
        End Set
    End Property


    Public Property MainTitleID As Int32
        Get
            Return _MainTitleID
        End Get
        Set(ByVal value As Int32)
            _MainTitleID = value
        End Set
    End Property

    Public Property MainTitle As String
        Get
            Return _MainTitle
        End Get
        Set(ByVal value As String)
            _MainTitle = value
        End Set
    End Property

    Public Property AlbumOrTrackID As Int32
        Get
            Return _AlbumOrTrackID
        End Get
        Set(ByVal value As Int32)
            _AlbumOrTrackID = value
        End Set
    End Property

    Public Property CreditCollectionID As Int32
        Get
            Return _CreditCollectionID
        End Get
        Set(ByVal value As Int32)
            _CreditCollectionID = value
        End Set
    End Property

    ''' <summary>
    ''' By VB's default numbering ALBUM is 0 and TRACK is 1, so a newly created credit reads as
    ''' ALBUM until CreditType is set.
    ''' </summary>
    Public Enum TypeOfCredit
        ALBUM
        TRACK
    End Enum

    ''' <summary>
    ''' Predicate for List.Find: the credit of the same album or track and the same main artist.
    ''' </summary>
    Public Function CheckIdentityByAlbumOrTrackArtistID(ByVal _Item As classAlbumOrTrackCredit) As Boolean
        ' The instance whose method is passed supplies the values to compare against. And (not
        ' AndAlso) evaluates both comparisons, and an _Item of Nothing throws
        ' NullReferenceException. CreditType and CreditCollectionID are not compared, so an album
        ' and a track with the same AlbumOrTrackID and MainArtistID match. For example, a probe
        ' with 14/3 finds a TRACK credit with 14/3 even when the probe is ALBUM.
        Return _Item.AlbumOrTrackID = _AlbumOrTrackID And _Item.MainArtistID = _MainArtistID
    End Function
End Class
