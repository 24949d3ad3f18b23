''' <summary>
''' A TextBox that also carries an integer ID and an earlier text.
''' </summary>
Friend Class cstmAlbumImageLabel
    Inherits TextBox

    Property ID As Integer

    Property TextOld As String

End Class
