' A tree node holding one track's display values as strings, five independent check flags, a
' ContainsTempChild marker and a combined artist/title/version string; it has no logic, so callers
' set and read the fields directly.
Imports ARMSoft.FlexibleTreeView

Namespace GroupableTracksClass
    Friend Class GroupableTrackNode
        Inherits Nodes.Node
        Public nArtiest As String
        Public nTitel As String
        Public nUitvoering As String
        Public nComponist As String
        Public nGenre As String
        Public nTrackJaar As String
        Public nTaal As String
        Public nKwaliteit As String
        Public nTijd As String
        Public nTrefwoord As String
        Public nCheck1 As Boolean
        Public nCheck2 As Boolean
        Public nCheck3 As Boolean
        Public nCheck4 As Boolean
        Public nCheck5 As Boolean
        Public ContainsTempChild As Boolean
        Public nArtistTitleVersion As String
    End Class
End Namespace
