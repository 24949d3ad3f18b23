''' <summary>
''' Public record holding a start character, an end character and a target field name.
''' </summary>
Public Class ClassFileNameImportSpecialSections
    Public chrStart As Char
    Public chrEnd As Char
    Public strTargetField As String
End Class
