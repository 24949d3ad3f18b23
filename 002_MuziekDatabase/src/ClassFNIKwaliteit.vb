''' <summary>
''' Mutable record pairing an integer kwaliteit ID with two kwaliteit strings.
''' </summary>
Friend Class ClassFNIKwaliteit
    Public intKwaliteitID As Integer
    Public strKwaliteit As String
    Public strKwaliteitModified As String
End Class
