''' <summary>
''' Live read-only views of collections.
''' </summary>
Friend NotInheritable Class CollectionFilter

	Private Sub New()
	End Sub

	''' <summary>
	''' The items of the source that match the predicate, read again on every walk.
	''' </summary>
	Public Shared Function Matching(Of T)(ByVal source As IEnumerable(Of T), ByVal predicate As Func(Of T, Boolean)) As ICollection(Of T)
		ArgumentGuard.c(source, StringTable.a(52021))
		ArgumentGuard.c(predicate, StringTable.a(321695))
		Return New ReadOnlyDelegateCollection(Of T)(source.Where(predicate), Function(item As T) predicate.Invoke(item) AndAlso source.Contains(item))
	End Function

	''' <summary>
	''' The items of the collection converted one to one; toNative converts back for Contains,
	''' Add and Remove.
	''' </summary>
	Public Shared Function Convert(Of TNativeKey, TForeignKey)(ByVal keys As ICollection(Of TNativeKey), ByVal toForeign As Func(Of TNativeKey, TForeignKey), ByVal toNative As Func(Of TForeignKey, TNativeKey)) As ICollection(Of TForeignKey)
		Return New ConvertingCollection(Of TNativeKey, TForeignKey)(keys, toForeign, toNative)
	End Function

End Class
