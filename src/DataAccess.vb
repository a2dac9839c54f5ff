''' <summary>
''' The program's access to its database: DbManager (also known as RepositoryManager) opens,
''' creates and closes the database file and holds the open one.
''' </summary>
Friend NotInheritable Class DataAccess

	Private Shared ReadOnly _manager As New DbManager()

	Private Sub New()
	End Sub

	''' <summary>The manager of the open database.</summary>
	Public Shared ReadOnly Property DbManager As DbManager
		Get
			Return _manager
		End Get
	End Property

	''' <summary>The same manager as DbManager.</summary>
	Public Shared ReadOnly Property RepositoryManager As DbManager
		Get
			Return _manager
		End Get
	End Property

End Class
