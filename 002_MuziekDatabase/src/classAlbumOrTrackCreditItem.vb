''' <summary>
''' Holds one credit line within a classAlbumOrTrackCredit: the credited artist with its ID, name
''' and alias flag, the role with its ID and text, and its own DatabaseAction. The only logic is a
''' role-based predicate for searching a list of such lines.
''' </summary>
Public Class classAlbumOrTrackCreditItem

    Private _CreditID As Int32
    Private _ArtistID As Int32
    Private _ArtistName As String
    Private _IsAlias As Boolean
    Private _RoleID As Int32
    Private _Role As String
    Private _DatabaseAction As enumDatabaseAction

    Public Property IsAlias As Boolean
        Get
            Return _IsAlias
        End Get
        Set(ByVal value As Boolean)
            _IsAlias = value
        End Set
    End Property

    Public Property RoleID As Int32
        Get
            Return _RoleID
        End Get
        Set(ByVal value As Int32)
            _RoleID = value
        End Set
    End Property

    Public Property Role As String
        Get
            Return _Role
        End Get
        Set(ByVal value As String)
            _Role = value
        End Set
    End Property

    Public Property CreditID As Int32
        Get
            Return _CreditID
        End Get
        Set(ByVal value As Int32)
            _CreditID = value
        End Set
    End Property

    Public Property ArtistID As Int32
        Get
            Return _ArtistID
        End Get
        Set(ByVal value As Int32)
            _ArtistID = value
        End Set
    End Property

    Public Property ArtistName As String
        Get
            Return _ArtistName
        End Get
        Set(ByVal value As String)
            _ArtistName = value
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


    ''' <summary>
    ''' Predicate for List.Find/FindAll: the same role of the credited artist.
    ''' </summary>
    Public Function CheckIdentityByID(ByVal _Item As classAlbumOrTrackCreditItem) As Boolean
        ' Only RoleID is compared, and CreditID, ArtistID and ArtistName are ignored. For example,
        ' with lines having RoleID 3, 5 and 3, FindAll with a probe of RoleID 3 returns both
        ' RoleID 3 lines even when their artists differ. An _Item of Nothing throws
        ' NullReferenceException.
        Return _Item.RoleID = _RoleID
    End Function
End Class
