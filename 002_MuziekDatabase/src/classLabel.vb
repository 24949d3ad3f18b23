''' <summary>
''' Holds one TBL_105 label record; nullable CountryID and CityID map NULL columns to Nothing, and
''' Country and City carry joined names.
''' </summary>
Public Class classLabel
    Public LabelID As Integer
    Public Label As String
    Public Founder As String
    Public YearStart As String
    Public YearEnd As String
    Public Logo As String
    Public Info As String
    Public CountryID As Integer?
    Public Country As String
    Public CityID As Integer?
    Public City As String
End Class
