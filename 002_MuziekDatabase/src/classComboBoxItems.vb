''' <summary>
''' Six small holder types, each pairing an Integer ID with a String text through private backing
''' fields and read/write properties. Every class has the same shape: an empty public constructor,
''' an ID property and a text property. Each getter returns its field, and each setter stores the
''' value unchanged. No setter validates its value or links the two values, so an ID and its text
''' can be set independently or left unset.
''' </summary>
Class classComboBoxItemCountry
    Private _CountryID As Integer
    Private _Country As String

    ''' <summary>
    ''' A new instance starts with CountryID 0 and Country Nothing until both properties are set.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Unlike the public fields of the record classes, these members are properties, so
    ''' property-based data binding can find them.
    ''' </summary>
    Public Property CountryID As Integer
        Get
            Return _CountryID
        End Get
        Set(ByVal value As Integer)
            _CountryID = value
        End Set
    End Property

    ''' <summary>
    ''' Any string, including Nothing, an empty string or a duplicate of another item's text, is
    ''' stored as is.
    ''' </summary>
    Public Property Country As String
        Get
            Return _Country
        End Get
        Set(ByVal value As String)
            _Country = value
        End Set
    End Property
End Class
Class classComboBoxItemCity
    Private _CityID As Integer
    Private _City As String

    ''' <summary>
    ''' Same default state as the country item: CityID 0 and City Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Property CityID As Integer
        Get
            Return _CityID
        End Get
        Set(ByVal value As Integer)
            _CityID = value
        End Set
    End Property

    Public Property City As String
        Get
            Return _City
        End Get
        Set(ByVal value As String)
            _City = value
        End Set
    End Property
End Class
Class classComboBoxItemLanguage
    Private _LanguageID As Integer
    Private _Language As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' LanguageID accepts any Integer, including zero and negatives, and nothing checks it against
    ''' the Language text.
    ''' </summary>
    Public Property LanguageID As Integer
        Get
            Return _LanguageID
        End Get
        Set(ByVal value As Integer)
            _LanguageID = value
        End Set
    End Property

    Public Property Language As String
        Get
            Return _Language
        End Get
        Set(ByVal value As String)
            _Language = value
        End Set
    End Property
End Class
Class classComboBoxItemGenre
    Private _GenreID As Integer
    Private _Genre As String

    Public Sub New()
    End Sub

    Public Property GenreID As Integer
        Get
            Return _GenreID
        End Get
        Set(ByVal value As Integer)
            _GenreID = value
        End Set
    End Property

    ''' <summary>
    ''' Reading Genre returns the exact reference last assigned, or Nothing if it was never set.
    ''' </summary>
    Public Property Genre As String
        Get
            Return _Genre
        End Get
        Set(ByVal value As String)
            _Genre = value
        End Set
    End Property
End Class
Class classComboBoxItemArtist
    Private _ArtistID As Integer
    Private _Artist As String

    Public Sub New()
    End Sub

    Public Property ArtistID As Integer
        Get
            Return _ArtistID
        End Get
        Set(ByVal value As Integer)
            _ArtistID = value
        End Set
    End Property

    Public Property Artist As String
        Get
            Return _Artist
        End Get
        Set(ByVal value As String)
            _Artist = value
        End Set
    End Property
End Class
Class classComboBoxItemUitvoering
    Private _UitvoeringID As Integer
    Private _Uitvoering As String

    Public Sub New()
    End Sub

    Public Property UitvoeringID As Integer
        Get
            Return _UitvoeringID
        End Get
        Set(ByVal value As Integer)
            _UitvoeringID = value
        End Set
    End Property

    ''' <summary>
    ''' Uitvoering text is stored without trimming or checks, so it reads back exactly as it was
    ''' set.
    ''' </summary>
    Public Property Uitvoering As String
        Get
            Return _Uitvoering
        End Get
        Set(ByVal value As String)
            _Uitvoering = value
        End Set
    End Property
End Class
