''' <summary>
''' Public fields, not properties, so these classes cannot serve as DisplayMember or ValueMember in
''' Windows Forms binding.
''' </summary>
Public Class classTextboxSuggestionListArtist
    ''' <summary>
    ''' ARTIEST and ARTIEST_ID are set separately after New because the class has no constructor,
    ''' and nothing checks that the text and the id belong together.
    ''' </summary>
    Public ARTIEST As String
    Public ARTIEST_ID As Integer
    ''' <summary>
    ''' Unassigned Integer fields stay 0 and String fields stay Nothing.
    ''' </summary>
    Public ALIAS_ARTIEST_ID As Integer
End Class
''' <summary>
''' Like every class below, this holds one String text and one Integer id with no validation, so two
''' entries with the same text and different ids can both exist.
''' </summary>
Public Class classTextboxSuggestionListTitle
    Public TITEL As String
    Public TITEL_ID As Integer
End Class
Public Class classTextboxSuggestionListVersion
    Public UITVOERING As String
    Public UITVOERING_ID As Integer
End Class
Public Class classTextboxSuggestionListlabel
    Public LABEL As String
    Public LABEL_ID As Integer
End Class
Public Class classTextboxSuggestionListCountry
    Public COUNTRY As String
    Public COUNTRY_ID As Integer
End Class
Public Class classTextboxSuggestionListCity
    Public CITY As String
    Public CITY_ID As Integer
End Class
Public Class classTextboxSuggestionListComposer
    Public COMPOSER As String
    Public COMPOSER_ID As Integer
End Class
Public Class classTextboxSuggestionListGenre
    Public GENRE As String
    Public GENRE_ID As Integer
End Class
Public Class classTextboxSuggestionListLanguage
    Public LANGUAGE As String
    Public LANGUAGE_ID As Integer
End Class
Public Class classTextboxSuggestionListQuality
    Public QUALITY As String
    Public QUALITY_ID As Integer
End Class
Public Class classTextboxSuggestionListPublisher
    Public PUBLISHER As String
    Public PUBLISHER_ID As Integer
End Class
''' <summary>
''' Equals is not overridden here, so two instances with the same SHOP and SHOP_ID still compare as
''' unequal, because comparison is by reference.
''' </summary>
Public Class classTextboxSuggestionListShop
    Public SHOP As String
    Public SHOP_ID As Integer
End Class
