''' <summary>A column of bytes (a stored document).</summary>
Friend Class bms(Of T)
	Inherits TypedColumn(Of T, bms(Of T), Byte())

	Public Sub New(ByVal column As IColumn)
		MyBase.New(column)
	End Sub

End Class
