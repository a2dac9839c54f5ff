''' <summary>
''' A change of the data models made by a routine (several store changes that belong together),
''' run as one step of the undo list.
''' </summary>
Friend NotInheritable Class ModelOperation
	Implements IChangeOperation

	Private ReadOnly _change As Action
	Private _describe As Func(Of String)

	Public Sub New(ByVal change As Action)
		ArgumentGuard.c(change, StringTable.a(7220))
		Me._change = change
	End Sub

	Public ReadOnly Property Description As String Implements IChangeOperation.Description
		Get
			If Me._describe Is Nothing Then Return Nothing
			Return Me._describe()
		End Get
	End Property

	Public Sub a(ByVal describe As Func(Of String)) Implements IChangeOperation.a
		Me._describe = describe
	End Sub

	Public Sub Run() Implements IChangeOperation.Run
		Me._change()
	End Sub

End Class
