''' <summary>
''' Holds one period of a band's data: its own ID, the BandDataID it belongs to, two date strings, a
''' RowIndex and the DatabaseAction marker. It has no logic and, unlike the item classes beside it,
''' no predicate, so finding a period means comparing its properties directly.
''' </summary>
Public Class classPeriode

    Private _PeriodeID As Int32
    Private _BandDataID As Int32
    Private _DateA As String
    Private _DateB As String
    Private _DatabaseAction As enumDatabaseAction
    ''' <summary>
    ''' Int16 limits RowIndex to the range -32768 to 32767. Converting a larger Integer with CShort
    ''' throws OverflowException.
    ''' </summary>
    Private _RowIndex As Int16

    Public Property RowIndex As Int16
        Get
            Return _RowIndex
        End Get
        Set(ByVal value As Int16)
            _RowIndex = value
        End Set
    End Property

    Public Property PeriodeID As Int32
        Get
            Return _PeriodeID
        End Get
        Set(ByVal value As Int32)
            _PeriodeID = value
        End Set
    End Property

    Public Property BandDataID As Int32
        Get
            Return _BandDataID
        End Get
        Set(ByVal value As Int32)
            _BandDataID = value
        End Set
    End Property

    Public Property DateA As String
        Get
            Return _DateA
        End Get
        Set(ByVal value As String)
            _DateA = value
        End Set
    End Property

    Public Property DateB As String
        Get
            Return _DateB
        End Get
        Set(ByVal value As String)
            _DateB = value
        End Set
    End Property

    Public Property DatabaseAction As enumDatabaseAction
        Get
            Return _DatabaseAction
        End Get
        Set(ByVal value As enumDatabaseAction)
            _DatabaseAction = value
        End Set
    End Property

End Class
