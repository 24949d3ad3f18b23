''' <summary>
''' Holds one role: its ID, its text and the DatabaseAction marker. Both predicates compare only
''' RoleID and give the same result for every input, so either can be passed to List.Find or
''' FindAll.
''' </summary>
Public Class classRoleCollectionItem

    Private _RoleID As Int32
    Private _Role As String
    Private _DatabaseAction As enumDatabaseAction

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

    Public Property DatabaseAction As enumDatabaseAction
        Get
            Return _DatabaseAction
        End Get
        Set(ByVal value As enumDatabaseAction)
            _DatabaseAction = value
        End Set
    End Property

    ''' <summary>
    ''' Predicate for List.Find/FindAll: the same role (RoleID) as this item.
    ''' </summary>
    Public Function CheckIfToBeCreatedOrToBedeleted(ByVal _Item As classRoleCollectionItem) As Boolean
        ' Role text is ignored. A probe with RoleID 4 matches an entry with RoleID 4 whatever its
        ' Role string, and FindAll returns every such entry, duplicates included.
        Return _Item.RoleID = _RoleID
    End Function

    ''' <summary>
    ''' Predicate for List.Find/FindAll: roles match by ID only.
    ''' </summary>
    Public Function CheckIdentityByID(ByVal _Item As classRoleCollectionItem) As Boolean
        Return _Item.RoleID = _RoleID
    End Function
End Class
