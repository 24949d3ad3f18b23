''' <summary>
''' Holds one audio track's details in public fields with no logic: disc and track numbers, a sort
''' number, text tags, the file path and name, size and write time kept as strings, and two flags.
''' </summary>
Public Class ClassFileNameImport
	Public intTrackID As Integer
	Public intDiscNumber As Short
	Public intTrackNumber As Short
	Public strArtiest As String
	Public strTitel As String
	Public strJaar As String
	Public strGenre As String
	Public strKwaliteit As String
	Public strTrackInfo As String
	Public strTaal As String
	Public strUitvoering As String
	Public strComponist As String
	Public strTrefwoord As String
	Public strTrackTijd As String
	Public intSortDiscAndTrackNumber As Integer
	Public blIsHDA As Boolean
	Public strAudioFilePath As String
	Public strAudioFileName As String
	Public strLastWriteTime As String
	Public strFileSize As String
	Public blFileNameContainsUnicodeChars As Boolean
End Class
