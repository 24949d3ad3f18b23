''' <summary>
''' One artist in the "Jarig op" or "Overleden op" panel of the dashboard (Frm_005). YEAR_A and YEAR_B
''' are the last four characters of the stored birth and death dates; AGE is -1 when a date cannot be
''' read.
''' </summary>
Public Class classBirthday
    Public ARTIEST_ID As Integer
    Public ARTIEST As String
    Public YEAR_A As String = ""
    Public YEAR_B As String = ""
    Public AGE As Int16
    Public YEARS_DECEASED As Int16
    Public IS_DECEASED As Boolean
End Class

''' <summary>
''' One artist photo in the artist gallery; PICTURE holds the loaded image (for the photo viewer).
''' </summary>
Public Class classPictureArtistInfo
    Public ARTIEST_ID As Integer
    Public ARTIEST As String
    Public PICTURE_PATH As String
    Public PICTURE As Image
End Class

''' <summary>
''' One album cover in the album gallery. DUMMY is True when the cover file is not available and the
''' placeholder is shown.
''' </summary>
Public Class classPictureAlbumInfo
    Public ALBUM_ID As Integer
    Public ARTIEST_ID As Integer
    Public ARTIEST As String
    Public TITEL As String
    Public PICTURE_PATH As String
    Public PICTURE As Image
    Public DUMMY As Boolean
End Class

''' <summary>
''' The album cover folders (global folder first, then the source folders of TBL_009), split into
''' available and not available ones.
''' </summary>
Public Class classAlbumImageLocations
    Public COUNT_AVAILABLE As Int16
    Public COUNT_NOT_AVAILABLE As Int16
    Public LIST_OF_AVAILABLE_FOLDERS As New List(Of String)
    Public LIST_OF_NOT_AVAILABLE_FOLDERS As New List(Of String)
End Class

''' <summary>
''' The Tag of a quick-search link: what it opens ("ARTIEST", "ALBUM" or "TRACK") and the ID.
''' </summary>
Public Class classLinkLabelQuickSearchItem
    Public ITEM As String
    Public ITEM_ID As Integer
End Class
