''' <summary>How far the open database is synchronised with the sync service (the status bar's sync state).</summary>
Friend Enum TaskItemState
	''' <summary>The database is not synchronised.</summary>
	NotSynced = 0
	''' <summary>A synchronisation is running.</summary>
	Synchronizing = 1
	''' <summary>The database is synchronised.</summary>
	Synced = 2
	''' <summary>The last synchronisation failed.</summary>
	Failed = 3
End Enum
