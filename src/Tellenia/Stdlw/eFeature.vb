' Enumerates licensable application features with explicit values 0 through 61, one per member,
' with no gaps or duplicates.
Namespace Tellenia.Stdlw
#Region "IMPORTANT: Don't change the values themselves !!!, changing them will also change values in DB and obscure existing licenses"
	''' <summary>
	''' Mapping between feaures rquired for v9 and licensed ones.
	''' Currently both are the same, but in future license might map on multiple features.
	''' </summary>
	Public Enum eFeature
		''' <summary>
		''' StickyNotes is 0, so an uninitialized eFeature variable reads as StickyNotes rather than
		''' as no feature.
		''' </summary>
		[StickyNotes] = 0
		[Spreadsheets] = 1
		[TablesInNotes] = 2
		[DueDateRequired] = 3
		[SmallCalendarPanel] = 4
		[SmallCalendarPanelCollapsible] = 5
		[SmallCalendarModesOtherThanDueDateSupported] = 6
		[MultiLevelListsInNotesAndMemos] = 7
		[SpellChecker] = 8
		[BetaFeaturesCanBeEnabled] = 9
		[MultiLineItems] = 10
		[Sync] = 11
		[Reminders] = 12
		[MainToolbar] = 13
		[ClosingConfirmationWindow] = 14
		[TaskManagement] = 15
		[Tree] = 16
		[InfoPanel] = 17
		[Notes] = 18
		[CustomizableColumnEditors] = 19
		[Attachments] = 20
		[NotesAdvanced] = 21
		[AddMultipleTasks] = 22
		[Recurrence] = 23
		[QuickEdit] = 24
		[ViewMode] = 25
		[Filter] = 26
		[Archive] = 27
		[AutoArchive] = 28
		[ExtraTreeIcons] = 29
		[UltimateTreeIcons] = 30
		[Encryption] = 31
		[TaskMailing] = 32
		''' <summary>
		''' Licensing itself is a feature value (33), checked like any other member.
		''' </summary>
		[Licensing] = 33
		[DeployableToUSB] = 34
		[CleanTasks] = 35
		[FindMemos] = 36
		[FindTasksByNotes] = 37
		[FullPrintAndExport] = 38
		[PrintOrExportSingleTask] = 39
		[ManagePriorities] = 40
		[ManageTypes] = 41
		[ManageStatuses] = 42
		[ManageContexts] = 43
		[ManageContacts] = 44
		[TaskColoring] = 45
		[TreeNumbers] = 46
		[NumberedTaskViewItems] = 47
		[MemoIndicators] = 48
		[CheckForUpdates] = 49
		[QuickStartGuide] = 50
		[HelpFile] = 51
		[TimeTracking] = 52
		[ImportFromOldSTDLLite] = 53
		[ImportWizard] = 54
		[ExportToSTDLO] = 55
		[UpgradableToSTDL] = 56
		[ManualImportFromTreeNotes1] = 57
		[Subtasks] = 58
		[RenameColumns] = 59
		[ImportFromOutlookAddIn] = 60
		''' <summary>
		''' Scheduler holds the highest value, 61. Because values are explicit, reordering
		''' declarations keeps every number, and a new feature takes the next free value, 62.
		''' </summary>
		[Scheduler] = 61
	End Enum
#End Region
End Namespace
