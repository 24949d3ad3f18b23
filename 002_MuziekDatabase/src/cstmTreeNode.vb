''' <summary>
''' Node of the album tree in Frm_204 (album, disc or side, track).
''' </summary>
Public Class cstmTreeNode
    Inherits TreeNode

    Public Enum EnumTreeNodeType As Integer
        ALBUM = 0
        DISC_OR_SIDE = 1
        TRACK = 2
    End Enum

    Public Enum enumDatabaseState As Integer
        CREATED = 0
        EXISTING = 1
        IRRELEVANT = 2
    End Enum

    Property TreeNodeType As EnumTreeNodeType
    Property DatabaseState As enumDatabaseState
    Property AlbumOrTrackID As Integer
    Property ListID As Integer
    Property DiscOrSide As Integer
    Property Artist As String
    Property Title As String

End Class
