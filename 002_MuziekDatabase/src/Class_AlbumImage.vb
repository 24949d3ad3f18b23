''' <summary>
''' Holds one album image's ID, name, main and resource flags, label and database action value.
''' </summary>
Public Class class_AlbumImage

    Property ImageID As Integer
    Property ImageName As String
    Property IsMainImage As Boolean
    Property IsResourceImage As Boolean
    Property Label As String
    Property DatabaseAction As enumDatabaseAction

End Class
