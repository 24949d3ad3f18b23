''' <summary>
''' Carries one artist alias: its ID, a name plus a second name field, an IsAlias flag and the
''' DatabaseAction marker. There is no logic. ArtistAliasName and ArtistAliasNameNew are stored
''' independently, and nothing here keeps them in step or checks them for Nothing.
''' </summary>
Public Class classArtistAlias

   Private _ArtistAliasName As String
   Private _ArtistAliasNameNew As String
   Private _ArtistAliasID As Integer
   Private _IsAlias As Boolean
   Private _DatabaseAction As enumDatabaseAction

   Public Property ArtistAliasName As String
      Get
         Return _ArtistAliasName
      End Get
      Set(value As String)
         _ArtistAliasName = value
      End Set
   End Property

   Public Property ArtistAliasNameNew As String
      Get
         Return _ArtistAliasNameNew
      End Get
      Set(value As String)
         _ArtistAliasNameNew = value
      End Set
   End Property

   Public Property ArtistAliasID As Integer
      Get
         Return _ArtistAliasID
      End Get
      Set(value As Integer)
         _ArtistAliasID = value
      End Set
   End Property

   Public Property IsAlias As Boolean
      Get
         Return _IsAlias
      End Get
      Set(value As Boolean)
         _IsAlias = value
      End Set
   End Property

   Public Property DatabaseAction As enumDatabaseAction
      Get
         Return _DatabaseAction
      End Get
      Set(value As enumDatabaseAction)
         _DatabaseAction = value
      End Set
   End Property

End Class
