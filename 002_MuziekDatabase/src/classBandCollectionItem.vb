''' <summary>
''' Describes one band membership: the band, the member with name and alias flag, a year span, and
''' two role lists, one for the band and one for the member. Two predicates find an entry in a
''' List(Of classBandCollectionItem). One is keyed on BandID and the other on BandLidID, each paired
''' with BandMemberID. The role lists are Nothing until assigned, and their items carry their own
''' DatabaseAction alongside the one on this item.
''' </summary>
Public Class classBandCollectionItem

    Private _BandID As Int32
    Private _BandName As String
    Private _BandLidID As Int32
    Private _BandMemberID As Int32
    Private _BandMemberName As String
    Private _BandMemberIsAlias As Boolean
    ''' <summary>
    ''' YearA and YearB are free strings. Nothing here parses, validates or orders them, so an empty
    ''' or non-numeric year is kept as given.
    ''' </summary>
    Private _YearA As String
    Private _YearB As String
    Private _IsAlias As Boolean
    Private _RoleCollectionID As Int32
    ''' <summary>
    ''' The two role lists are separate only if the caller assigns separate instances. If the same
    ''' list is assigned to both, changes made through one show through the other.
    ''' </summary>
    Private _BandRoleCollection As List(Of classRoleCollectionItem)
    Private _BandMemberRoleCollection As List(Of classRoleCollectionItem)
    Private _DatabaseAction As enumDatabaseAction

    Public Property BandID As Int32
        Get
            Return _BandID
        End Get
        Set(ByVal value As Int32)
            _BandID = value
        End Set
    End Property

    Public Property BandName As String
        Get
            Return _BandName
        End Get
        Set(ByVal value As String)
            _BandName = value
        End Set
    End Property

    Public Property BandLidID As Int32
        Get
            Return _BandLidID
        End Get
        Set(ByVal value As Int32)
            _BandLidID = value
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

    Public Property BandMemberIsAlias As Boolean
        Get
            Return _BandMemberIsAlias
        End Get
        Set(ByVal value As Boolean)
            _BandMemberIsAlias = value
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

    Public Property BandRoleCollection As List(Of classRoleCollectionItem)
        Get
            Return _BandRoleCollection
        End Get
        Set(ByVal value As List(Of classRoleCollectionItem))
            _BandRoleCollection = value
        End Set
    End Property

    Public Property BandMemberRoleCollection As List(Of classRoleCollectionItem)
        Get
            Return _BandMemberRoleCollection
        End Get
        Set(ByVal value As List(Of classRoleCollectionItem))
            _BandMemberRoleCollection = value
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
    ''' Predicates for List.Find: the same band membership (band and member) as _Other.
    ''' </summary>
    Public Function CheckIdentityByBandID(ByVal _Other As classBandCollectionItem) As Boolean
        ' And evaluates both comparisons and BandLidID is ignored. For example, a probe with
        ' BandID 7 and BandMemberID 12 matches an entry 7/12 whatever its BandLidID.
        Return _Other.BandID = _BandID And _Other.BandMemberID = _BandMemberID
    End Function

    Public Function CheckIdentityByBandLidID(ByVal _Other As classBandCollectionItem) As Boolean
        ' Same shape, with BandLidID in place of BandID. For example, a probe with BandLidID 40
        ' and BandMemberID 12 matches 40/12 even when BandID differs. Which predicate to pass
        ' depends on which of the two IDs the caller has filled on the probe.
        Return _Other.BandLidID = _BandLidID And _Other.BandMemberID = _BandMemberID
    End Function

End Class
