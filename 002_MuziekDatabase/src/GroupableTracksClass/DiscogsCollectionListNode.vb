' A tree node derived from NodeWithImage that stores one Discogs collection entry: artist/title
' text, three status bitmaps, a short state and album, release, instance and folder identifiers,
' all as public fields.
Imports ARMSoft.FlexibleTreeView
Imports ARMSoft.FlexibleTreeView.Nodes
Imports Newtonsoft.Json

Namespace GroupableTracksClass
    Friend Class DiscogsCollectionListNode
        Inherits NodeWithImage
        Public nDiscogsArtistAndTitle As String
        Public nDiscogsSynchronized As Bitmap
        Public nDiscogsInMuziekDatabase As Bitmap
        Public nDiscogsInDiscogs As Bitmap
        Public _Artist As String
        Public _Title As String
        Public _State As Short
        Public _AlbumID As Integer
        Public _ReleaseCode As Integer
        Public _InstanceID As Integer
        Public _FolderID As Integer
    End Class
End Namespace
