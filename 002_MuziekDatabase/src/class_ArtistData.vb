''' <summary>
''' Gathers the data of one artist record as public fields with defaults, including a role list. The
''' file also defines two small companion classes: a role entry with an operation string, and a
''' default genre and language pair. There are no methods, so callers read and write the fields
''' directly.
''' </summary>
Public Class class_ArtistData

   ''' <summary>
   ''' Nullable IDs start as Nothing, so an unset ID is distinguishable from 0. The string fields
   ''' start as empty strings rather than Nothing.
   ''' </summary>
   Public intArtistID As Nullable(Of Integer) = Nothing
   Public strArtist As String = ""
   Public strDateA As String = ""
   Public strDateB As String = ""
   Public strOriginalName As String = ""
   Public blIsGenderIsFemale As Boolean = False
   Public intBandMemberID As Nullable(Of Integer) = Nothing
   Public blIsPerson As Boolean = False
   Public strArtistInfo As String = ""
   Public intGenreID As Nullable(Of Integer) = Nothing
   Public intRoleCollectionID As Nullable(Of Integer) = Nothing
   Public intPeriodID As Nullable(Of Integer) = Nothing
   Public blCheck1 As Boolean = False
   Public blCheck2 As Boolean = False
   Public blCheck3 As Boolean = False
   Public blCheck4 As Boolean = False
   Public blCheck5 As Boolean = False
   Public strFotoPath As String = ""
   Public intCountry_A_ID As Nullable(Of Integer) = Nothing
   Public intCountry_B_ID As Nullable(Of Integer) = Nothing
   Public strState As String = ""
   Public intCity_A_ID As Nullable(Of Integer) = Nothing
   Public intCity_B_ID As Nullable(Of Integer) = Nothing
   ''' <summary>
   ''' Has no initializer, so it stays Nothing until a list is assigned, unlike the string fields.
   ''' </summary>
   Public lstRolCollection As List(Of class_ArtistCollectionRoles)
   Public intTaalID As Nullable(Of Integer)
End Class

Public Class class_ArtistCollectionRoles
   Public intRolID As Nullable(Of Integer) = Nothing
   Public strRol As String = ""
   ''' <summary>
   ''' Has no initializer, so it is Nothing until set, while strRol starts as an empty string.
   ''' </summary>
   Public strOperation As String
End Class

''' <summary>
''' Friend limits this class to its own assembly. Its IDs are plain Integer and default to 0 rather
''' than Nothing.
''' </summary>
Friend Class class_ArtistDefaultAttributes
   Public intGenreID As Integer
   Public strGenre As String
   Public intTaalID As Integer
   Public strTaal As String
End Class
