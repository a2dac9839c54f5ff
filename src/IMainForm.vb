' Declares contracts for the main form's pieces: a task table, computed task values with subtask
' counts, moving tasks under a parent, building toolbar and menu links, and open and save dialogs.
' It also declares the enums they share: task state and column flags, sort, toolbar, column, view,
' export, alert and report kinds.
Imports System.ComponentModel
Imports DevExpress.XtraBars

#Region "Interfaces"

Friend Interface ITaskTable
	ReadOnly Property Table As TableBase2(Of FilterRecord)
	Function HasTask(taskId As Guid?) As Boolean
	ReadOnly Property NonPermanentDeletion As Boolean
	Sub Refresh()
	Sub AddTask(changes As ChangeSet3)
	''' <summary>
	''' With the filter left as Nothing, the caller supplies no expression.
	''' </summary>
	Function GetTaskIds(Optional filter As Expression2 = Nothing) As IEnumerable(Of Guid)
	Function GetTask(id As Guid) As EntityBase
End Interface

Friend Interface IComputedTask
	Inherits ISubtaskCounts

	ReadOnly Property ComputedStartDate As DateTime?
	ReadOnly Property ComputedDueDate As DateTime?
	''' <summary>
	''' The result depends on the caller's comparer, so the same task can yield different priorities
	''' under different orderings.
	''' </summary>
	ReadOnly Property ComputedPriorityGuid(comparer As IComparer(Of Guid)) As Guid
	ReadOnly Property CheckState As CheckState
	ReadOnly Property SourceTask As TaskItem2
	''' <summary>
	''' The optional Nullable parameter lets a caller pass a column set or leave it unset.
	''' </summary>
	ReadOnly Property ReadOnlyColumns(Optional computedColumns As TaskColumns2? = Nothing) As TaskColumns2
	Function Copy() As IComputedTask
End Interface

''' <summary>
''' Direct counts cover immediate children only, while AllSubtasksCount is a separate total.
''' </summary>
Friend Interface ISubtaskCounts
	ReadOnly Property CheckedDirectSubtasks As Integer
	ReadOnly Property UncheckedDirectSubtasks As Integer
	ReadOnly Property IndeterminateDirectSubtasks As Integer
	ReadOnly Property DirectSubtasksCount As Integer
	ReadOnly Property AllSubtasksCount As Integer
End Interface

Public Interface IComputedTaskContext
	ReadOnly Property ComputedColumns As TaskColumns2
	ReadOnly Property PriorityComparer As IComparer(Of Guid)
End Interface

Friend Interface ITaskMover
	Sub MoveToParent(form As DesignerFormBase, parentId As Guid)
End Interface

Friend Interface IBarLinksBuilder
	Sub ApplyChange(listView As AttachmentListView, column As IColumn, changes As ChangeSet3, value As Object)
	Sub Update(comboBox As DefaultValueComboBox)
	Sub Update(comboBox As DefaultValueComboBox, enabled As Boolean)
	Sub Update(comboBox As DefaultValueComboBox, text As String)
	Sub Update(comboBox As DefaultValueComboBox, ids As IEnumerable(Of Guid))
	Sub BuildMenu(dropDown As ToolStripDropDown, action As MenuAction)
	Sub BuildMenu(holder As BarLinksHolder, action As MenuAction, Optional parentAction As MenuAction = Nothing, Optional index As Integer = 0)
	Sub BuildLinks(holder As BarLinksHolder, action As MenuAction, Optional parentAction As MenuAction = Nothing)
End Interface

Friend Interface IDialogPresenter
	Function ShowOpenDialog(owner As IWin32Window) As FileDialogResult
	Function ShowSaveDialog(owner As IWin32Window) As FileDialogResult
End Interface

#End Region

#Region "Enums, Structures & 3rd party API"
#Region "General enums"

''' <summary>
''' Each value is a distinct power of two, so states combine with Or, for example Checked Or Hidden
''' = 9, and None (0) means no flag.
''' </summary>
<Flags>
Friend Enum TaskStateFlags
	None = 0
	Checked = 1
	Unchecked = 2
	Indeterminate = 4
	Hidden = 8
	[ReadOnly] = 16
End Enum

<Flags>
Public Enum TaskColumns2
	None = 0
	Title = 1
	Notes = 2
	Status = 4
	Priority = 8
	Dates = 16
	Extra = 32
	AllBasic = 63
End Enum

Friend Enum SortDirection
	Ascending = 0
	Descending = 1
End Enum

Friend Enum ToolbarPosition
	Top = 0
	Bottom = 1
	Floating = 2
End Enum

Friend Enum TaskColumnKind
	Name = 0
	Description = 1
	Category = 2
	Owner = 3
	Tags = 4
	Progress = 5
	Estimate = 6
	Spent = 7
	Remaining = 8
	Labels = 9
	Location = 10
	Url = 11
	Rank = 12
	Weight = 13
	Color = 14
	Icon = 15
	Notes2 = 16
End Enum

Friend Enum TaskViewKind
	List = 0
	Tree = 1
	Board = 2
	Calendar = 3
	''' <summary>
	''' EditorBrowsable Never only hides Timeline and Summary from code completion; the values
	''' remain valid and assignable.
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Never)>
	Timeline = 4
	<EditorBrowsable(EditorBrowsableState.Never)>
	Summary = 5
End Enum

Friend Enum ExportFormat
	Csv = 0
	Xml = 1
End Enum

Friend Enum ExportScope
	All = 0
	''' <summary>
	''' Selected is hidden from code completion but still a valid scope value of 1.
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Never)>
	Selected = 1
End Enum

Friend Enum AlertLevel
	Low = 0
	Medium = 1
	High = 2
End Enum

Friend Enum ReportKind
	Summary = 0
	Detailed = 1
	Timesheet = 2
	Burndown = 3
	Velocity = 4
	Progress = 5
	Custom = 6
End Enum

#End Region
#End Region
