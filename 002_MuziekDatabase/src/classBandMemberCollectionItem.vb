''' <summary>
''' Describes one member of a main artist's lineup: the member's ID, alias ID and name, a year span,
''' an IsPerson flag, a role list and the DatabaseAction marker. Its single predicate finds a member
''' in a List(Of classBandMemberCollectionItem) by member ID alone.
''' </summary>
Public Class classBandMemberCollectionItem

    Private _MainArtistID As Int32
    Private _BandMemberID As Int32
    ''' <summary>
    ''' Kept apart from BandMemberID. CheckIdentity ignores it, so it plays no part in finding an
    ''' entry.
    ''' </summary>
    Private _BandMemberAliasID As Int32
    Private _BandMemberName As String
    Private _YearA As String
    Private _YearB As String
    Private _IsPerson As Boolean
    Private _RoleCollectionID As Int32
    ''' <summary>
    ''' Nothing until RoleCollection is assigned, so callers must create the list before adding
    ''' roles.
    ''' </summary>
    Private _RoleCollection As List(Of classRoleCollectionItem)
    Private _DatabaseAction As enumDatabaseAction

    Public Property MainArtistID As Int32
        Get
            Return _MainArtistID
        End Get
        Set(ByVal value As Int32)
            _MainArtistID = value
        End Set
    End Property

    Public Property BandMemberID As Int32
        Get
            Return _BandMemberID
        End Get
        Set(ByVal value As Int32)
            _BandMemberID = value
        End Set
    End Property

    Public Property BandMemberAliasID As Int32
        Get
            Return _BandMemberAliasID
        End Get
        Set(ByVal value As Int32)
            _BandMemberAliasID = value
        End Set
    End Property

    Public Property BandMemberName As String
        Get
            Return _BandMemberName
        End Get
        Set(ByVal value As String)
            _BandMemberName = value
        End Set
    End Property

    Public Property YearA As String
        Get
            Return _YearA
        End Get
        Set(ByVal value As String)
            _YearA = value
        End Set
    End Property

    Public Property YearB As String
        Get
            Return _YearB
        End Get
        Set(ByVal value As String)
            _YearB = value
        End Set
    End Property

    Public Property IsPerson As Boolean
        Get
            Return _IsPerson
        End Get
        Set(ByVal value As Boolean)
            _IsPerson = value
        End Set
    End Property

    Public Property RoleCollectionID As Int32
        Get
            Return _RoleCollectionID
        End Get
        Set(ByVal value As Int32)
            _RoleCollectionID = value
        End Set
    End Property

    Public Property RoleCollection As List(Of classRoleCollectionItem)
        Get
            Return _RoleCollection
        End Get
        Set(ByVal value As List(Of classRoleCollectionItem))
            _RoleCollection = value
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
    ''' Predicate for List.Find: the same member (TBL_027.LID_ID) as _Other.
    ''' </summary>
    Public Function CheckIdentity(ByVal _Other As classBandMemberCollectionItem) As Boolean
        ' MainArtistID, name and years are not compared, so the same BandMemberID listed under two
        ' main artists matches either entry. Find returns the first one in list order. An _Other
        ' of Nothing throws NullReferenceException.
        Return _Other.BandMemberID = _BandMemberID
    End Function

End Class
