''' <summary>
''' An existing album offered in the Frm_204 wizard to be completed.
''' </summary>
Public Class cstmListviewItemSelectAlbumToBeCompleted
    Inherits ListViewItem

    Property AlbumID As Integer
    Property MediumTypeID As Integer
    Property MediumTypeNumber As Integer
    Property ImageCollectionID As Integer
    Property InCompleet As Boolean
    Property InVerzameling As Boolean
    Property IsHDA As Boolean

End Class
