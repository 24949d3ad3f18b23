''' <summary>
''' Pairs an integer artist ID with its artist name.
''' </summary>
Class class_TBL_101
    Public intArtiestID As Integer
    Public strArtiest As String
End Class
