''' <summary>
''' The data models of the program: one store per table of the open database (each made on first
''' use and kept for the program's life, following the database opened and closed through
''' DataAccess.DbManager), the settings and columns kept in the database, and the undo list
''' (ModelManager). Further Partial parts add the models that need other parts of the program.
''' </summary>
Partial Friend NotInheritable Class DataModels

	''' <summary>The names of the two priorities an import adds besides the usual ones.</summary>
	Public Const txtProjectImportExportDefaultPriorityLaterthough As String = "Later though"
	Public Const txtProjectImportExportDefaultPriorityUltralow As String = "Ultralow"

	Private Shared _modelManager As ModelManager
	Private Shared _modelSettings As SettingsModel
	Private Shared _modelColumns As ColumnsModel
	Private Shared _modelTree As TreeModel
	Private Shared _modelPriorities As PriorityModel
	Private Shared _modelStatuses As StatusModel
	Private Shared _modelTypes As TypeModel
	Private Shared _modelContexts As ContextModel
	Private Shared _modelContacts As ContactModel
	Private Shared _modelFilters As FilterListModel
	Private Shared _modelRecurrences As RecurrenceModel
	Private Shared _modelTasksContacts As TaskContactsModel

	''' <summary>
	''' Makes every model at once, the undo list first (each store registers with it), so all of
	''' them follow the databases opened from then on.
	''' </summary>
	Shared Sub New()
		_modelManager = New ModelManager()
		_modelSettings = New SettingsModel()
		_modelColumns = New ColumnsModel()
		_modelTree = New TreeModel()
		_modelPriorities = New PriorityModel()
		_modelStatuses = New StatusModel()
		_modelTypes = New TypeModel()
		_modelContexts = New ContextModel()
		_modelContacts = New ContactModel()
		_modelFilters = New FilterListModel()
		_modelRecurrences = New RecurrenceModel()
		_modelTasksContacts = New TaskContactsModel()
		CreateOtherModels()
	End Sub

	''' <summary>Makes the models of the further Partial parts.</summary>
	Partial Private Shared Sub CreateOtherModels()
	End Sub

	Private Sub New()
	End Sub

	''' <summary>The store of the records of type T among the models of this part.</summary>
	Friend Shared Function StoreOf(Of T As EntityBase)() As RecordStore(Of T)
		For Each store As Object In New Object() {ModelTree, ModelPriorities, ModelStatuses, ModelTypes, ModelContexts, ModelContacts, ModelFilters, ModelRecurrences}
			If TypeOf store Is RecordStore(Of T) Then Return DirectCast(store, RecordStore(Of T))
		Next
		Throw New NotSupportedException(GetType(T).Name)
	End Function

	''' <summary>The undo and redo lists of the models (made before any store, which registers with it).</summary>
	Public Shared ReadOnly Property ModelManager As ModelManager
		Get
			Return _modelManager
		End Get
	End Property

	Public Shared ReadOnly Property ModelSettings As SettingsModel
		Get
			Return _modelSettings
		End Get
	End Property

	Public Shared ReadOnly Property ModelColumns As ColumnsModel
		Get
			Return _modelColumns
		End Get
	End Property

	Public Shared ReadOnly Property ModelTree As TreeModel
		Get
			Return _modelTree
		End Get
	End Property

	Public Shared ReadOnly Property ModelPriorities As PriorityModel
		Get
			Return _modelPriorities
		End Get
	End Property

	Public Shared ReadOnly Property ModelStatuses As StatusModel
		Get
			Return _modelStatuses
		End Get
	End Property

	Public Shared ReadOnly Property ModelTypes As TypeModel
		Get
			Return _modelTypes
		End Get
	End Property

	Public Shared ReadOnly Property ModelContexts As ContextModel
		Get
			Return _modelContexts
		End Get
	End Property

	Public Shared ReadOnly Property ModelContacts As ContactModel
		Get
			Return _modelContacts
		End Get
	End Property

	Public Shared ReadOnly Property ModelFilters As FilterListModel
		Get
			Return _modelFilters
		End Get
	End Property

	Public Shared ReadOnly Property ModelRecurrences As RecurrenceModel
		Get
			Return _modelRecurrences
		End Get
	End Property

	''' <summary>The links between tasks and their contacts.</summary>
	Public Shared ReadOnly Property ModelTasksContacts As TaskContactsModel
		Get
			Return _modelTasksContacts
		End Get
	End Property

End Class
