''' <summary>
''' The base of the stores of records of type T: iq gives the store's table, and a runs a change
''' operation on the store.
''' </summary>
Friend MustInherit Class RecordBase(Of T As EntityBase)

	Protected Sub New()
	End Sub

	''' <summary>The store's table.</summary>
	Protected MustOverride Function iq() As Object

	''' <summary>Runs the change operation as one step of the undo list (DataModels.ModelManager).</summary>
	Protected Sub a(ByVal operation As IChangeOperation)
		ArgumentGuard.c(operation, StringTable.a(75006))
		DataModels.ModelManager.Run(operation)
	End Sub

End Class

''' <summary>
''' A change a store makes to its records; a gives it a function that describes it (for example
''' for the undo list).
''' </summary>
Friend Interface IChangeOperation

	''' <summary>Sets the function that describes the change.</summary>
	Sub a(ByVal describe As Func(Of String))
	''' <summary>What the change is, as the function given through a says; Nothing when none was given.</summary>
	ReadOnly Property Description As String
	''' <summary>Makes the change.</summary>
	Sub Run()

End Interface
