''' <summary>
''' A medium type of TBL_107 with its kind and its number of discs or sides.
''' </summary>
Public Class ClassOfMediumType

    Property ID As Integer
    Property Name As String
    Property Type As enumMediumType
    Property CountOfDiscsOrSides As Integer

End Class
