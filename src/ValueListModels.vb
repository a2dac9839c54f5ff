''' <summary>The priorities: every task carries one; GetNormalGuid gives the one new tasks get.</summary>
Friend NotInheritable Class PriorityModel
	Inherits ValueListModel(Of PriorityInfo)

	Protected Overrides ReadOnly Property PermanentDeletionPriority As Integer
		Get
			Return 40
		End Get
	End Property

	Protected Overrides Function GetTable(ByVal repository As ConnectionContext) As PositionedTableBase(Of PriorityInfo)
		Return repository.Priorities
	End Function

	Protected Overrides Function GetName(ByVal item As PriorityInfo) As String
		Return item.Name
	End Function

	Protected Overrides Function GetColor(ByVal item As PriorityInfo) As Color
		Return item.Color
	End Function

	Public Overrides ReadOnly Property CanBeEmpty As Boolean
		Get
			Return False
		End Get
	End Property

	''' <summary>
	''' The priority new tasks get: the default priority of the database's settings while it is in
	''' the list, else the middle one of the list; Nothing for an empty list.
	''' </summary>
	Public Function GetNormalGuid() As Guid?
		Dim settings As RecurrenceSettings = DataAccess.DbManager.Handle.Settings.GetData()
		If settings IsNot Nothing AndAlso Me.HasTask(settings.DefaultPriorityGuid) Then Return settings.DefaultPriorityGuid
		Dim priorities As List(Of PriorityInfo) = Me.a().ToList()
		If priorities.Count = 0 Then Return Nothing
		Return priorities(priorities.Count \ 2).Guid
	End Function

End Class

''' <summary>The task statuses: every task carries one.</summary>
Friend NotInheritable Class StatusModel
	Inherits ValueListModel(Of StatusInfo)

	Protected Overrides ReadOnly Property PermanentDeletionPriority As Integer
		Get
			Return 50
		End Get
	End Property

	Protected Overrides Function GetTable(ByVal repository As ConnectionContext) As PositionedTableBase(Of StatusInfo)
		Return repository.Statuses
	End Function

	Protected Overrides Function GetName(ByVal item As StatusInfo) As String
		Return item.Name
	End Function

	Protected Overrides Function GetColor(ByVal item As StatusInfo) As Color
		Return item.Color
	End Function

	Public Overrides ReadOnly Property CanBeEmpty As Boolean
		Get
			Return False
		End Get
	End Property

End Class

''' <summary>The task types (task groups): a task may carry none.</summary>
Friend NotInheritable Class TypeModel
	Inherits ValueListModel(Of TypeInfo)

	Protected Overrides ReadOnly Property PermanentDeletionPriority As Integer
		Get
			Return 30
		End Get
	End Property

	Protected Overrides Function GetTable(ByVal repository As ConnectionContext) As PositionedTableBase(Of TypeInfo)
		Return repository.Types
	End Function

	Protected Overrides Function GetName(ByVal item As TypeInfo) As String
		Return item.Name
	End Function

	Protected Overrides Function GetColor(ByVal item As TypeInfo) As Color
		Return item.Color
	End Function

	Public Overrides ReadOnly Property CanBeEmpty As Boolean
		Get
			Return True
		End Get
	End Property

End Class

''' <summary>The task contexts: a task may carry none.</summary>
Friend NotInheritable Class ContextModel
	Inherits ValueListModel(Of ContextInfo)

	Protected Overrides ReadOnly Property PermanentDeletionPriority As Integer
		Get
			Return 20
		End Get
	End Property

	Protected Overrides Function GetTable(ByVal repository As ConnectionContext) As PositionedTableBase(Of ContextInfo)
		Return repository.Contexts
	End Function

	Protected Overrides Function GetName(ByVal item As ContextInfo) As String
		Return item.Name
	End Function

	Protected Overrides Function GetColor(ByVal item As ContextInfo) As Color
		Return item.Color
	End Function

	Public Overrides ReadOnly Property CanBeEmpty As Boolean
		Get
			Return True
		End Get
	End Property

End Class

''' <summary>The contacts tasks are assigned to: a task may be assigned to none.</summary>
Friend NotInheritable Class ContactModel
	Inherits ValueListModel(Of ContactInfo)

	Protected Overrides ReadOnly Property PermanentDeletionPriority As Integer
		Get
			Return 10
		End Get
	End Property

	Protected Overrides Function GetTable(ByVal repository As ConnectionContext) As PositionedTableBase(Of ContactInfo)
		Return repository.Contacts
	End Function

	Protected Overrides Function GetName(ByVal item As ContactInfo) As String
		Return item.Name
	End Function

	Protected Overrides Function GetColor(ByVal item As ContactInfo) As Color
		Return item.Color
	End Function

	Public Overrides ReadOnly Property CanBeEmpty As Boolean
		Get
			Return True
		End Get
	End Property

End Class
