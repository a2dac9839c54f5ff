''' <summary>
''' Makes an equality comparer of keys fit keys wrapped in ReferenceBox.
''' </summary>
Friend NotInheritable Class EqualityComparerAdapter

	Private Sub New()
	End Sub

	Public Shared Function a(Of TKey)(ByVal comparer As IEqualityComparer(Of TKey)) As IEqualityComparer(Of ReferenceBox(Of TKey))
		ArgumentGuard.c(comparer, "KeyComparer")
		Return ComparerFactory.CreateWithHash(Of ReferenceBox(Of TKey))(
			Function(x As ReferenceBox(Of TKey), y As ReferenceBox(Of TKey)) comparer.Equals(x.Value, y.Value),
			Function(box As ReferenceBox(Of TKey)) If(box.IsNull, 0, comparer.GetHashCode(box.Value)))
	End Function

End Class
