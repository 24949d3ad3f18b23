''' <summary>
''' Mutable record pairing an integer genre ID with two genre strings.
''' </summary>
Friend Class ClassFNIGenre
    Public intGenreID As Integer
    Public strGenre As String
    Public strGenreModified As String
End Class
