Namespace Tellenia.Stdlw
	''' <summary>
	''' Mapping between licensed limits required for v9ome limits. 
	''' Currently both are the same, but in future license might map on multiple features.
	''' </summary>
	Public Enum eFeatureLimit
		''' <summary>
		''' Values are explicit and contiguous from 0, so the next limit takes 5.
		''' </summary>
		[TreeItemsCount] = 0
		[TasksCountTotal] = 1
		[TasksCountPerToDoList] = 2
		[ArchiveCapacity] = 3
		[TasksImportedFromOutlookAddIn] = 4
	End Enum
End Namespace
