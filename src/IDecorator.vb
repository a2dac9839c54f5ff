''' <summary>
''' Wraps another object of type T.
''' </summary>
Friend Interface IDecorator(Of T)
	ReadOnly Property Decorated As T
	ReadOnly Property IsDecoratedAccessible As Boolean
End Interface
