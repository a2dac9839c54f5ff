''' <summary>
''' One column of the task list as the open database keeps it (a row of its columns table): which
''' column it is (Type), its id, the name the user sees (the name the database was made with unless
''' the user renamed it) and whether it shows in the task list and the task editor.
''' </summary>
Partial Friend Class TaskColumns

	''' <summary>The names the database gives its columns when it is made (the same texts).</summary>
	Private Shared ReadOnly DefaultNames As New Dictionary(Of eColumns, Integer) From {
		{eColumns.Name, 32019}, {eColumns.Priority, 32090}, {eColumns.Type, 32124}, {eColumns.DueDate, 32199},
		{eColumns.DaysLeft, 31745}, {eColumns.StartDate, 32186}, {eColumns.CompletionDate, 31837}, {eColumns.HideUntil, 31891},
		{eColumns.Flags, 31965}, {eColumns.Status, 32530}, {eColumns.PercentDone, 32593}, {eColumns.AssignedTo, 32661},
		{eColumns.Context, 32711}, {eColumns.TimeEstimate, 32319}, {eColumns.TimeSpent, 32375}, {eColumns.TimeLeft, 32438},
		{eColumns.CreationDate, 32506}, {eColumns.ChangeDate, 257}, {eColumns.Reminder, 323}, {eColumns.Recurrence, 385},
		{eColumns.NotesPreview, 507}, {eColumns.ID, 6}, {eColumns.ToDoList, 34}, {eColumns.ToDoListFullPath, 111}}

	Private ReadOnly _type As eColumns
	Private ReadOnly _guid As Guid
	Private ReadOnly _name As String
	Private ReadOnly _visible As Boolean
	Private ReadOnly _editorVisible As Boolean
	Private ReadOnly _width As Integer

	''' <summary>A column as a row of the columns table describes it (Nothing for a name not stored gives the default name).</summary>
	Friend Sub New(ByVal type As eColumns, ByVal guid As Guid, ByVal name As String, ByVal visible As Boolean, ByVal editorVisible As Boolean, ByVal width As Integer)
		Me._type = type
		Me._guid = guid
		Me._name = If(String.IsNullOrEmpty(name), DefaultName(type), name)
		Me._visible = visible
		Me._editorVisible = editorVisible
		Me._width = width
	End Sub

	''' <summary>The name the database gives the column when it is made.</summary>
	Friend Shared Function DefaultName(ByVal type As eColumns) As String
		Dim index As Integer
		If DefaultNames.TryGetValue(type, index) Then Return StringTable.a(index)
		Return type.ToString()
	End Function

	''' <summary>Which column of the task list this is.</summary>
	Public ReadOnly Property Type As eColumns
		Get
			Return Me._type
		End Get
	End Property

	''' <summary>The id of the column's row in the columns table.</summary>
	Public ReadOnly Property Guid As Guid
		Get
			Return Me._guid
		End Get
	End Property

	''' <summary>The name the user sees.</summary>
	Public ReadOnly Property DisplayName As String
		Get
			Return Me._name
		End Get
	End Property

	''' <summary>The name, with each &amp; doubled so a label shows it rather than underlining the next letter.</summary>
	Public ReadOnly Property DisplayNameEscapedMnemonics As String
		Get
			Return Me._name.Replace("&", "&&")
		End Get
	End Property

	''' <summary>True when the user gave the column a name of their own.</summary>
	Public ReadOnly Property HasCustomName As Boolean
		Get
			Return Not String.Equals(Me._name, DefaultName(Me._type), StringComparison.Ordinal)
		End Get
	End Property

	''' <summary>The width of the column in the task list.</summary>
	Public ReadOnly Property Width As Integer
		Get
			Return Me._width
		End Get
	End Property

	''' <summary>True when the column shows in the task list and the edition offers it.</summary>
	Public ReadOnly Property IsVisibleEffective As Boolean
		Get
			Return Me._visible AndAlso AppServices.FeatureManager.IsEffectiveColumnAllowed(Me._type)
		End Get
	End Property

	''' <summary>True when the column shows in the task list or the task editor and the edition offers it.</summary>
	Public ReadOnly Property IsVisibleOrEditorVisibleEffective As Boolean
		Get
			Return (Me._visible OrElse Me._editorVisible) AndAlso AppServices.FeatureManager.IsEffectiveColumnAllowed(Me._type)
		End Get
	End Property

End Class
