''' <summary>
''' A Discogs release shown in the album list of the Frm_204 wizard.
''' </summary>
Public Class cstmListviewItemAlbum
    Inherits ListViewItem

    Property DiscogsReleaseCode As Integer
    Property DiscogsCatalogNumber As String
    Property DiscogsArtist As String
    Property DiscogsTitle As String
    Property DiscogsYear As String
    Property DiscogsCountry As String
    Property DiscogsFormat As String

End Class
