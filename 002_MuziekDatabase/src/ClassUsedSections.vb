''' <summary>
''' Record for one section: short ID, value, matched value and two usage flags.
''' </summary>
Friend Class ClassUsedSections
    Public intSectionID As Short
    Public strSectionValue As String
    Public strSectionMatchedValue As String
    Public blUsedAsGenre As Boolean
    Public blUsedAsKwaliteit As Boolean
End Class
