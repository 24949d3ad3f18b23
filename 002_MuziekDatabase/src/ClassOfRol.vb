''' <summary>
''' Pairs an integer ID with a name string, with no methods or checks.
''' </summary>
Public Class ClassOfRol
	Public intRolID As Integer
	Public strRolName As String
End Class
