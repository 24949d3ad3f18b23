''' <summary>
''' Extends ListViewItem so each list row also carries a medium type's ID, former name,
''' digital/analog and system flags, disc-or-side count, and modifiable, modified and new flags.
''' </summary>
Public Class CustomListviewItemLocal
    Inherits ListViewItem
    Property MediumtypeID As Integer
    Property FormerName As String
    Property IsDigital As Boolean
    Property IsAnalog As Boolean
    Property AmountOfDiscsOrSides As Int16
    Property IsSysMediumtype As Boolean
    Property CanBeModified As Boolean
    Property IsModified As Boolean
    Property IsNew As Boolean
End Class
