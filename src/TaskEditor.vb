Imports System.ComponentModel

''' <summary>
''' The task fields editor on the task editor's Task tab (TaskEditorForm): name, start, due and
''' completion dates, hide-until moment, priority, type, context, status, assignee, percent done,
''' time estimate and time spent, and the to-do list. The value lists come from the value-list
''' models (DataModels.ModelPriorities...), filled anew each time a task is loaded; a date box
''' without a tick means no date, a list's empty entry no value.
''' </summary>
Friend Class TaskEditor
	Inherits UserControl

	Private ReadOnly _layout As TableLayoutPanel
	Private ReadOnly _name As TextBox
	Private ReadOnly _startDate As DateTimePicker
	Private ReadOnly _dueDate As DateTimePicker
	Private ReadOnly _completionDate As DateTimePicker
	Private ReadOnly _hideUntil As DateTimePicker
	Private ReadOnly _priority As ComboBox
	Private ReadOnly _type As ComboBox
	Private ReadOnly _context As ComboBox
	Private ReadOnly _status As ComboBox
	Private ReadOnly _contact As ComboBox
	Private ReadOnly _percentDone As NumericUpDown
	Private ReadOnly _timeEstimate As NumericUpDown
	Private ReadOnly _timeSpent As NumericUpDown
	Private ReadOnly _list As ComboBox
	Private _toolTipProvider As ToolTip

	Public Sub New()
		MyBase.New()
		Me._layout = New TableLayoutPanel() With {.ColumnCount = 2, .Dock = DockStyle.Fill, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Padding = New Padding(8)}
		Me._layout.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
		Me._layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
		Me._name = Me.AddRow("Name", New TextBox())
		Me._list = Me.AddRow("To-do list", NewList())
		Me._startDate = Me.AddRow("Start date", NewDate(DateTimePickerFormat.Short))
		Me._dueDate = Me.AddRow("Due date", NewDate(DateTimePickerFormat.Short))
		Me._completionDate = Me.AddRow("Completion date", NewDate(DateTimePickerFormat.Short))
		Me._hideUntil = Me.AddRow("Hide until", NewDate(DateTimePickerFormat.Custom))
		Me._hideUntil.CustomFormat = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern & " " & Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern
		Me._priority = Me.AddRow("Priority", NewList())
		Me._type = Me.AddRow("Type", NewList())
		Me._context = Me.AddRow("Context", NewList())
		Me._status = Me.AddRow("Status", NewList())
		Me._contact = Me.AddRow("Assigned to", NewList())
		Me._percentDone = Me.AddRow("% done", NewNumber(100, 0))
		Me._timeEstimate = Me.AddRow("Time estimate (hours)", NewNumber(100000, 2))
		Me._timeSpent = Me.AddRow("Time spent (hours)", NewNumber(100000, 2))
		' The last row takes the height left over, so the rows above keep their own heights.
		Me._layout.RowCount += 1
		Me._layout.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
		Me.Controls.Add(Me._layout)
	End Sub

	''' <summary>The tool tip the editor's inputs show their tips through.</summary>
	<DefaultValue(GetType(ToolTip), Nothing)>
	Public Property ToolTipProvider As ToolTip
		Get
			Return Me._toolTipProvider
		End Get
		Set(ByVal value As ToolTip)
			Me._toolTipProvider = value
			If value Is Nothing Then Return
			value.SetToolTip(Me._hideUntil, "The task stays hidden in the task list until this moment.")
			value.SetToolTip(Me._list, "The to-do list the task belongs to.")
		End Set
	End Property

	''' <summary>The to-do list chosen; Nothing when none is.</summary>
	Friend ReadOnly Property ListGuid As Guid?
		Get
			Return SelectedId(Me._list)
		End Get
	End Property

	''' <summary>The contact the task is assigned to; Nothing for none.</summary>
	Friend ReadOnly Property ContactGuid As Guid?
		Get
			Return SelectedId(Me._contact)
		End Get
	End Property

	''' <summary>Shows the task's values (and the contact it is assigned to), with the value lists of the open database.</summary>
	Friend Sub LoadFrom(ByVal task As TaskItem2, ByVal contactGuid As Guid?)
		ArgumentGuard.c(task, NameOf(task))
		Me._name.Text = task.Name
		Me.FillLists()
		SelectValue(Me._list, task.TreeGuid)
		SetDate(Me._startDate, task.StartDate)
		SetDate(Me._dueDate, task.DueDate)
		SetDate(Me._completionDate, task.CompletionDate)
		SetDate(Me._hideUntil, task.GetValue(Of Date?)(ColumnFormatterBase(Of TaskItem2).Columns.HideUntil))
		SelectValue(Me._priority, task.PriorityGuid)
		SelectValue(Me._type, task.TypeGuid)
		SelectValue(Me._context, task.ContextGuid)
		SelectValue(Me._status, task.StatusGuid)
		SelectValue(Me._contact, contactGuid)
		Me._percentDone.Value = Math.Max(0, Math.Min(100, task.PercentDone))
		Me._timeEstimate.Value = Hours(task.TimeEstimate)
		Me._timeSpent.Value = Hours(task.TimeSpent)
	End Sub

	''' <summary>Writes the values shown into the task (its list and contact are the caller's to store).</summary>
	Friend Sub SaveTo(ByVal task As TaskItem2)
		ArgumentGuard.c(task, NameOf(task))
		task.Name = Me._name.Text
		task.StartDate = GetDate(Me._startDate)
		task.DueDate = GetDate(Me._dueDate)
		task.CompletionDate = GetDate(Me._completionDate)
		Dim hideUntil As IColumn = ColumnFormatterBase(Of TaskItem2).Columns.HideUntil
		task.SetPropertyValue(hideUntil)
		task.SetField(hideUntil, GetDate(Me._hideUntil))
		Dim priority As Guid? = SelectedId(Me._priority)
		If priority.HasValue Then task.PriorityGuid = priority.Value
		task.TypeGuid = SelectedId(Me._type)
		task.ContextGuid = SelectedId(Me._context)
		Dim status As Guid? = SelectedId(Me._status)
		If status.HasValue Then task.StatusGuid = status.Value
		task.PercentDone = CInt(Me._percentDone.Value)
		task.TimeEstimate = TimeSpan.FromHours(CDbl(Me._timeEstimate.Value))
		task.TimeSpent = TimeSpan.FromHours(CDbl(Me._timeSpent.Value))
	End Sub

#Region "Value lists"

	''' <summary>Fills the lists with the values of the open database: the value-list models' entries and the to-do lists.</summary>
	Private Sub FillLists()
		DataModels.ModelPriorities.GetListFiller().CreateList(Me._priority, Nothing)
		DataModels.ModelTypes.GetListFiller().CreateList(Me._type, Nothing)
		DataModels.ModelContexts.GetListFiller().CreateList(Me._context, Nothing)
		DataModels.ModelStatuses.GetListFiller().CreateList(Me._status, Nothing)
		DataModels.ModelContacts.GetListFiller().CreateList(Me._contact, Nothing)
		Me._list.Items.Clear()
		For Each listGuid As Guid In DataModels.ModelTree.ToDoListIds()
			Me._list.Items.Add(New BarItemTag(New Guid?(listGuid)) With {.Name = DataModels.ModelTree.GetById(listGuid).DisplayName})
		Next
	End Sub

	''' <summary>Selects the entry of the value (the empty entry for Nothing); none when the list has no such entry.</summary>
	Private Shared Sub SelectValue(ByVal list As ComboBox, ByVal id As Guid?)
		list.SelectedIndex = -1
		For index As Integer = 0 To list.Items.Count - 1
			Dim tag As BarItemTag = TryCast(list.Items(index), BarItemTag)
			If tag IsNot Nothing AndAlso Nullable.Equals(tag.Id, id) Then
				list.SelectedIndex = index
				Return
			End If
		Next
	End Sub

	''' <summary>The value of the entry chosen; Nothing for the empty entry or none.</summary>
	Private Shared Function SelectedId(ByVal list As ComboBox) As Guid?
		Dim tag As BarItemTag = TryCast(list.SelectedItem, BarItemTag)
		If tag Is Nothing Then Return Nothing
		Return tag.Id
	End Function

#End Region

#Region "Inputs"

	Private Function AddRow(Of T As Control)(ByVal caption As String, ByVal input As T) As T
		Dim row As Integer = Me._layout.RowCount
		Me._layout.RowCount = row + 1
		Me._layout.RowStyles.Add(New RowStyle(SizeType.AutoSize))
		Me._layout.Controls.Add(New Label() With {.Text = caption, .AutoSize = True, .Anchor = AnchorStyles.Left, .Margin = New Padding(3, 6, 8, 3)}, 0, row)
		input.Anchor = AnchorStyles.Left Or AnchorStyles.Right
		Me._layout.Controls.Add(input, 1, row)
		Return input
	End Function

	Private Shared Function NewList() As ComboBox
		Return New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
	End Function

	Private Shared Function NewDate(ByVal format As DateTimePickerFormat) As DateTimePicker
		Return New DateTimePicker() With {.Format = format, .ShowCheckBox = True, .Checked = False}
	End Function

	Private Shared Function NewNumber(ByVal maximum As Decimal, ByVal decimals As Integer) As NumericUpDown
		Return New NumericUpDown() With {.Minimum = 0, .Maximum = maximum, .DecimalPlaces = decimals}
	End Function

	''' <summary>Shows the date (ticked), or no date (not ticked).</summary>
	Private Shared Sub SetDate(ByVal input As DateTimePicker, ByVal value As Date?)
		If value.HasValue AndAlso value.Value >= input.MinDate AndAlso value.Value <= input.MaxDate Then
			input.Value = value.Value
			input.Checked = True
		Else
			input.Checked = False
		End If
	End Sub

	''' <summary>The date shown (whole days for a box without times); Nothing when not ticked.</summary>
	Private Shared Function GetDate(ByVal input As DateTimePicker) As Date?
		If Not input.Checked Then Return Nothing
		If input.Format = DateTimePickerFormat.Custom Then Return input.Value
		Return input.Value.Date
	End Function

	''' <summary>The time span in hours, kept within what the hour inputs take.</summary>
	Private Shared Function Hours(ByVal value As TimeSpan) As Decimal
		Return Math.Max(0D, Math.Min(100000D, Math.Round(CDec(value.TotalHours), 2)))
	End Function

#End Region

End Class
