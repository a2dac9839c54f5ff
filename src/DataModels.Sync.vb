''' <summary>The change log of sync, which follows the databases opened as the models do.</summary>
Partial Friend NotInheritable Class DataModels

	Private Shared ReadOnly _syncLog As New SyncLog()

	''' <summary>Logs the changes of the open database while it is linked to a storage.</summary>
	Public Shared ReadOnly Property SyncLog As SyncLog
		Get
			Return _syncLog
		End Get
	End Property

End Class
