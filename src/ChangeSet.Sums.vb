Partial Friend Class ChangeSet

	''' <summary>
	''' One column per value. The sums start at zero.
	''' </summary>
	Public Sub New(ByVal values As IEnumerable(Of Integer))
		MyBase.New(values.Count())
		Me._values = values.ToList()
	End Sub

	''' <summary>
	''' The sums over all descendants, per column.
	''' </summary>
	Private ReadOnly Property AllDescendantValues As List(Of Integer)
		Get
			Return Me._allDescendantValues
		End Get
	End Property

	''' <summary>
	''' The sums over the direct children, per column.
	''' </summary>
	Private ReadOnly Property DirectChildrenValues As List(Of Integer)
		Get
			Return Me._directChildrenValues
		End Get
	End Property

End Class
