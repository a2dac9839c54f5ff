''' <summary>
''' The two changes one node change causes: First goes up to the ancestors, Second down to the
''' descendants. Either may be Nothing.
''' </summary>
Friend Class ChangePair(Of T)

	Public ReadOnly First As T
	Public ReadOnly Second As T

	Public Sub New(ByVal firstValue As T, ByVal secondValue As T)
		Me.First = firstValue
		Me.Second = secondValue
	End Sub

	''' <summary>
	''' The same pair seen as another type; each value must be of that type or Nothing.
	''' </summary>
	Public Function a(Of TOther)() As ChangePair(Of TOther)
		Return New ChangePair(Of TOther)(DirectCast(CObj(Me.First), TOther), DirectCast(CObj(Me.Second), TOther))
	End Function

End Class
