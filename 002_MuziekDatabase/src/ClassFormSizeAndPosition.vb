''' <summary>
''' Stores a form's top, left, height and width as Short values.
''' </summary>
Public Class ClassFormSizeAndPosition
	Public Top As Short
	Public Left As Short
	Public Height As Short
	Public Width As Short
End Class
