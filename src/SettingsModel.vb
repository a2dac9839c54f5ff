Imports System.Globalization

''' <summary>
''' The settings kept in the open database (its settings record): the defaults of new tasks, the
''' to-do list new tasks go to, the week rule and the tree's sorting. Every change is stored at
''' once (SettingsSaver).
''' </summary>
Friend NotInheritable Class SettingsModel

	Friend Sub New()
	End Sub

	''' <summary>The settings record of the open database.</summary>
	Public Function GetSettings() As RecurrenceSettings
		Return DataAccess.DbManager.Handle.Settings.GetData()
	End Function

	''' <summary>The same as GetSettings.</summary>
	Public Function GetRecurrenceSettings() As RecurrenceSettings
		Return Me.GetSettings()
	End Function

	Private Function Read(ByVal column As SettingsEntity.ColumnIndex) As Object
		Return Me.GetSettings().Value(column)
	End Function

	Private Sub Write(ByVal column As SettingsEntity.ColumnIndex, ByVal value As Object)
		Dim settings As RecurrenceSettings = Me.GetSettings()
		settings.Value(column) = value
		SettingsSaver.Save(settings)
	End Sub

	Private Function ReadId(ByVal column As SettingsEntity.ColumnIndex) As Guid?
		Dim value As Object = Me.Read(column)
		If value Is Nothing Then Return Nothing
		Return CType(value, Guid)
	End Function

	Private Function ReadFlag(ByVal column As SettingsEntity.ColumnIndex) As Boolean
		Dim value As Object = Me.Read(column)
		Return value IsNot Nothing AndAlso CBool(value)
	End Function

#Region "Default values of a list"

	''' <summary>
	''' The id stored in the column, for a value of the list (the model); with allowMissing False, an
	''' id the list no longer has gives Nothing.
	''' </summary>
	Public Function [Get](ByVal model As Object, ByVal column As SettingsEntity.ColumnIndex, ByVal allowMissing As Boolean) As Guid?
		Dim id As Guid? = Me.ReadId(column)
		If Not id.HasValue OrElse allowMissing OrElse model Is Nothing Then Return id
		If Not CBool(model.HasTask(id)) Then Return Nothing
		Return id
	End Function

	''' <summary>Stores the id of a value of the list (the model) in the column; an id the list does not have stores none.</summary>
	Public Sub [Set](ByVal model As Object, ByVal column As SettingsEntity.ColumnIndex, ByVal id As Guid?)
		If id.HasValue AndAlso model IsNot Nothing AndAlso Not CBool(model.HasTask(id)) Then id = Nothing
		' The default priority and status columns always hold an id.
		If Not id.HasValue AndAlso (column = SettingsEntity.ColumnIndex.DefaultPriorityGuid2 OrElse column = SettingsEntity.ColumnIndex.DefaultStatusGuid2) Then Return
		Me.Write(column, If(id.HasValue, CObj(id.Value), Nothing))
	End Sub

	''' <summary>The same as Set.</summary>
	Public Sub SetDefaultId(ByVal model As Object, ByVal column As SettingsEntity.ColumnIndex, ByVal id As Guid?)
		Me.Set(model, column, id)
	End Sub

	''' <summary>True when new tasks get the type used last (the default entry of the types' combo).</summary>
	Public Function IsSimpleTypeFilter() As Boolean
		Return Me.ReadFlag(SettingsEntity.ColumnIndex.DefaultTypeIsLast2)
	End Function

	''' <summary>True when new tasks get the context used last (the default entry of the contexts' combo).</summary>
	Public Function IsSimpleContextFilter() As Boolean
		Return Me.ReadFlag(SettingsEntity.ColumnIndex.DefaultContextIsLast2)
	End Function

	''' <summary>Keeps whether the chosen default type is the default entry ("the type used last"), by its name.</summary>
	Public Sub SetDefaultType(ByVal name As String)
		Me.Write(SettingsEntity.ColumnIndex.DefaultTypeIsLast2, name = ListEntries.DefaultEntryName)
	End Sub

	''' <summary>Keeps whether the chosen default context is the default entry ("the context used last"), by its name.</summary>
	Public Sub SetDefaultContext(ByVal name As String)
		Me.Write(SettingsEntity.ColumnIndex.DefaultContextIsLast2, name = ListEntries.DefaultEntryName)
	End Sub

	''' <summary>The same as SetDefaultType.</summary>
	Public Sub UpdateDefaultTypeName(ByVal name As String)
		Me.SetDefaultType(name)
	End Sub

	''' <summary>The same as SetDefaultContext.</summary>
	Public Sub UpdateDefaultContextName(ByVal name As String)
		Me.SetDefaultContext(name)
	End Sub

	''' <summary>The entry the types' combo starts on: the default entry when new tasks get the type used last, else Nothing.</summary>
	Public Function NewTasksTypeDefaultValue() As BarItemTag
		If Not Me.IsSimpleTypeFilter() Then Return Nothing
		Return New BarItemTag(False, True, False)
	End Function

	''' <summary>The entry the contexts' combo starts on: the default entry when new tasks get the context used last, else Nothing.</summary>
	Public Function NewTasksContextDefaultValue() As BarItemTag
		If Not Me.IsSimpleContextFilter() Then Return Nothing
		Return New BarItemTag(False, True, False)
	End Function

	''' <summary>The time estimate new tasks get.</summary>
	Public Function NewTasksTimeEstimateDefaultValue() As TimeSpan
		Dim value As Object = Me.Read(SettingsEntity.ColumnIndex.DefaultTimeEstimate2)
		If value Is Nothing Then Return TimeSpan.Zero
		Return TimeSpan.FromTicks(CLng(value))
	End Function

	Public Sub SetDefaultTimeEstimate(ByVal value As TimeSpan)
		Me.Write(SettingsEntity.ColumnIndex.DefaultTimeEstimate2, value.Ticks)
	End Sub

#End Region

#Region "The to-do list of new tasks"

	''' <summary>Which to-do list new tasks go to.</summary>
	Public Function f() As RecurrenceSettings.eNewTasksToDoListMode
		Return CType(CInt(If(Me.Read(SettingsEntity.ColumnIndex.DefaultToDoListMode2), 0)), RecurrenceSettings.eNewTasksToDoListMode)
	End Function

	Public Sub g(ByVal mode As RecurrenceSettings.eNewTasksToDoListMode)
		Me.Write(SettingsEntity.ColumnIndex.DefaultToDoListMode2, mode)
	End Sub

	''' <summary>The to-do list new tasks go to in the SpecificToDoList mode.</summary>
	Public Function p() As Guid?
		Return Me.ReadId(SettingsEntity.ColumnIndex.DefaultToDoListGuid2)
	End Function

	Public Sub q(ByVal id As Guid?)
		Me.Write(SettingsEntity.ColumnIndex.DefaultToDoListGuid2, If(id.HasValue, CObj(id.Value), Nothing))
	End Sub

	''' <summary>True when tasks added through the global hotkey or menu choose their to-do list themselves (h, n).</summary>
	Public Function j() As Boolean
		Return Not Me.ReadFlag(SettingsEntity.ColumnIndex.UseDefaultToDoListForTasksAddedGloballySettings2)
	End Function

	''' <summary>Whether tasks added through the global hotkey go to the to-do list of new tasks (f, p).</summary>
	Public Sub GlobalHotkeyUseSameToDoListForNewTasks(ByVal useSame As Boolean)
		Me.Write(SettingsEntity.ColumnIndex.UseDefaultToDoListForTasksAddedGloballySettings2, useSame)
	End Sub

	''' <summary>Which to-do list tasks added through the global hotkey go to.</summary>
	Public Function h() As RecurrenceSettings.eNewTasksToDoListMode
		Return CType(CInt(If(Me.Read(SettingsEntity.ColumnIndex.DefaultToDoListForTasksAddedGloballyMode2), 0)), RecurrenceSettings.eNewTasksToDoListMode)
	End Function

	Public Sub i(ByVal mode As RecurrenceSettings.eNewTasksToDoListMode)
		Me.Write(SettingsEntity.ColumnIndex.DefaultToDoListForTasksAddedGloballyMode2, mode)
	End Sub

	''' <summary>The to-do list tasks added through the global hotkey go to in the SpecificToDoList mode.</summary>
	Public Function n() As Guid?
		Return Me.ReadId(SettingsEntity.ColumnIndex.DefaultToDoListForTasksAddedGloballyGuid2)
	End Function

	Public Sub o(ByVal id As Guid?)
		Me.Write(SettingsEntity.ColumnIndex.DefaultToDoListForTasksAddedGloballyGuid2, If(id.HasValue, CObj(id.Value), Nothing))
	End Sub

	''' <summary>The to-do list chosen last (where new tasks go in the CurrentlySelectedToDoList mode).</summary>
	Public Function LastToDoList() As Guid?
		Return Me.ReadId(SettingsEntity.ColumnIndex.LastToDoListGuid2)
	End Function

#End Region

	''' <summary>How the first week of a year is counted; Nothing for the culture's own rule.</summary>
	Public Function c() As CalendarWeekRule?
		Return Me.GetSettings().WeekRule
	End Function

	''' <summary>True when the tree keeps its items sorted by name.</summary>
	Public Function IsTreeAutoSort() As Boolean
		Return Me.ReadFlag(SettingsEntity.ColumnIndex.TreeAutoSort2)
	End Function

	Public Sub SetTreeAutoSort(ByVal value As Boolean)
		Me.Write(SettingsEntity.ColumnIndex.TreeAutoSort2, value)
	End Sub

End Class
