''' <summary>
''' Turns an ordering comparer into an equality comparer.
''' </summary>
Friend NotInheritable Class ComparerAdapter

	Private Sub New()
	End Sub

	''' <summary>
	''' Two items are equal when the comparer orders them as equal. Without a hash function every
	''' item hashes alike, which stays consistent with any comparer.
	''' </summary>
	Public Shared Function ToEqualityComparer(Of T)(ByVal comparer As IComparer(Of T), ByVal getHashCode As Func(Of T, Integer)) As IEqualityComparer(Of T)
		ArgumentGuard.c(comparer, StringTable.a(321459))
		Return New OrderEqualityComparer(Of T)(comparer, getHashCode)
	End Function

	Public Shared Function a(Of T)(ByVal comparer As IComparer(Of T), ByVal getHashCode As Func(Of T, Integer)) As IEqualityComparer(Of T)
		Return ToEqualityComparer(Of T)(comparer, getHashCode)
	End Function

	Private NotInheritable Class OrderEqualityComparer(Of T)
		Implements IEqualityComparer(Of T)

		Private ReadOnly _comparer As IComparer(Of T)
		Private ReadOnly _getHashCode As Func(Of T, Integer)

		Public Sub New(ByVal comparer As IComparer(Of T), ByVal getHashCode As Func(Of T, Integer))
			Me._comparer = comparer
			Me._getHashCode = getHashCode
		End Sub

		Public Overloads Function Equals(ByVal x As T, ByVal y As T) As Boolean Implements IEqualityComparer(Of T).Equals
			Return Me._comparer.Compare(x, y) = 0
		End Function

		Public Overloads Function GetHashCode(ByVal obj As T) As Integer Implements IEqualityComparer(Of T).GetHashCode
			If Me._getHashCode Is Nothing Then Return 0
			Return Me._getHashCode.Invoke(obj)
		End Function

	End Class

End Class
