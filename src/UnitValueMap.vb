''' <summary>
''' Ties each control of a group (such as the weekly pattern's day check boxes) to the unit it
''' stands for and the value that unit is stored as.
''' </summary>
Friend Class UnitValueMap(Of TControl, TUnit, TValue)
	Inherits Dictionary(Of TControl, Tuple(Of TUnit, TValue))

	Public Sub New()
		MyBase.New()
	End Sub

End Class
