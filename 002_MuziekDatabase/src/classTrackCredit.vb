''' <summary>
''' Plain data holders for credits: an artist with a list of role items, where both the credit and
''' each role carry a database action and an initial-item flag.
''' </summary>
Public Class classTrackCreditRoleItem
    Public Property CreditID As Integer
    Public Property RoleID As Integer
    Public Property Role As String
    Public Property DatabaseAction As enumDatabaseAction
    Public Property IsInitialitem As Boolean
    ''' <summary>
    ''' The name the track/album editor uses for RoleID.
    ''' </summary>
    Public Property Role_ID As Integer
        Get
            Return RoleID
        End Get
        Set(value As Integer)
            RoleID = value
        End Set
    End Property
End Class

Public Class ClassTrackCredit
    Public Property DatabaseAction As enumDatabaseAction
    Public Property ArtistID As Integer
    Public Property Artist As String
    ''' <summary>
    ''' Starts as a new empty list for each instance, so roles can be added without creating the
    ''' list first.
    ''' </summary>
    Public Property ListOfRollen As New List(Of classTrackCreditRoleItem)
    Public Property IsInitialitem As Boolean
    Public Property AddAlbumCreditToAlbumTracks As Boolean

End Class

Public Class classTrackCreditListItem
    Public Property CreditID As Integer
    Public Property RoleID As Integer
    Public Property ArtistID As Integer
End Class
