''' <summary>
''' An item of the list tree: one record of the tree table (TreeTable), a to-do list, a memo or a
''' spreadsheet (Type) under its parent item (ParentGuid; Nothing at the top), with its memo and
''' spreadsheet documents kept in its own columns. Every setter counts its column as changed before
''' it stores the value. Instances come from d (new), a (from a stored row) and c (copy).
''' </summary>
Friend Class TreeItem
	Inherits ArchivableRecord

	''' <summary>What an item is. The numbers are stored, so they must not change.</summary>
	Public Enum eType
		ToDoList = 0
		Memo = 1
		Spreadsheet = 2
	End Enum

	''' <summary>The columns of the tree table, in stored order.</summary>
	Private Shared ReadOnly TreeColumnList As IList(Of IColumn) = New List(Of IColumn) From {
		TreeTable.TreeColumns.Guid, TreeTable.TreeColumns.ParentGuid, TreeTable.TreeColumns.Name, TreeTable.TreeColumns.IconId,
		TreeTable.TreeColumns.Type, TreeTable.TreeColumns.Expanded, TreeTable.TreeColumns.IncludeInExport, TreeTable.TreeColumns.ManualSort,
		TreeTable.TreeColumns.ShowCheckboxes, TreeTable.TreeColumns.ShowNumbers, TreeTable.TreeColumns.MemoComplete, TreeTable.TreeColumns.MemoDocx,
		TreeTable.TreeColumns.MemoText, TreeTable.TreeColumns.MemoSelectionStart, TreeTable.TreeColumns.MemoView,
		TreeTable.TreeColumns.SpreadsheetComplete, TreeTable.TreeColumns.SpreadsheetXlsx, TreeTable.TreeColumns.SpreadsheetText,
		TreeTable.TreeColumns.Position, TreeTable.TreeColumns.NextSiblingGuid, TreeTable.TreeColumns.Trashed}.AsReadOnly()

	Private _values As RecordValues
	Private _memo As DocumentField
	Private _spreadsheet As DocumentField

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(TreeColumnList)
	End Sub

#Region "Table"

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.Tree.AbstractTable
		End Get
	End Property

	''' <summary>The tree table the item belongs to.</summary>
	Public ReadOnly Property Table As TreeTable
		Get
			Return Me.Repository.Tree
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(TreeTable.TreeColumns.Guid), System.Guid)
		End Get
	End Property

	Protected Overrides Function GetValue(ByVal column As Integer) As Object
		Return Me._values(column)
	End Function

	Protected Overrides Sub SetValue(ByVal column As Integer, ByVal value As Object)
		Me._values(column) = value
	End Sub

	''' <summary>Counts the column as changed, then stores the value.</summary>
	Private Sub Store(ByVal column As IColumn, ByVal value As Object)
		Me.SetValueInEditScope(column)
		Me._values(column) = value
	End Sub

#End Region

#Region "Values"

	''' <summary>The parent item; Nothing for an item at the top of the tree.</summary>
	Public Property ParentGuid As System.Guid?
		Get
			Return CType(Me._values(TreeTable.TreeColumns.ParentGuid), System.Guid?)
		End Get
		Set(ByVal value As System.Guid?)
			Me.Store(TreeTable.TreeColumns.ParentGuid, value)
		End Set
	End Property

	Public Property Name As String
		Get
			Return CStr(Me._values(TreeTable.TreeColumns.Name))
		End Get
		Set(ByVal value As String)
			Me.Store(TreeTable.TreeColumns.Name, If(value, String.Empty))
		End Set
	End Property

	''' <summary>The name the item is shown under.</summary>
	Public ReadOnly Property DisplayName As String
		Get
			Return Me.Name
		End Get
	End Property

	''' <summary>True when the tasks of the list keep the order the user gave them rather than a sorted one.</summary>
	Public Property ManualSort As Boolean
		Get
			Return CBool(Me._values(TreeTable.TreeColumns.ManualSort))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(TreeTable.TreeColumns.ManualSort, value)
		End Set
	End Property

	''' <summary>The number of the item's icon.</summary>
	Public Property IconId As Integer
		Get
			Return CInt(Me._values(TreeTable.TreeColumns.IconId))
		End Get
		Set(ByVal value As Integer)
			Me.Store(TreeTable.TreeColumns.IconId, value)
		End Set
	End Property

	''' <summary>Whether the item is a to-do list, a memo or a spreadsheet.</summary>
	Public Property Type As eType
		Get
			Return CType(CInt(Me._values(TreeTable.TreeColumns.Type)), eType)
		End Get
		Set(ByVal value As eType)
			Me.Store(TreeTable.TreeColumns.Type, value)
		End Set
	End Property

	''' <summary>True when the item's children are shown in the tree.</summary>
	Public Property Expanded As Boolean
		Get
			Return CBool(Me._values(TreeTable.TreeColumns.Expanded))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(TreeTable.TreeColumns.Expanded, value)
		End Set
	End Property

	''' <summary>The item's place among its siblings, from 0.</summary>
	Public Property Position As Integer
		Get
			Return CInt(Me._values(TreeTable.TreeColumns.Position))
		End Get
		Set(ByVal value As Integer)
			Me.Store(TreeTable.TreeColumns.Position, value)
		End Set
	End Property

	''' <summary>The memo of a memo item, kept in the item's memo columns.</summary>
	Public ReadOnly Property Memo As DocumentField
		Get
			If Me._memo Is Nothing Then Me._memo = New DocumentField(Me, TreeTable.MemoSettings)
			Return Me._memo
		End Get
	End Property

	''' <summary>The spreadsheet of a spreadsheet item, kept in the item's spreadsheet columns.</summary>
	Public ReadOnly Property Spreadsheet As DocumentField
		Get
			If Me._spreadsheet Is Nothing Then Me._spreadsheet = New DocumentField(Me, TreeTable.SpreadsheetSettings)
			Return Me._spreadsheet
		End Get
	End Property

	Protected Overrides Property IsTrashedInternal As Boolean
		Get
			Return CBool(Me._values(TreeTable.TreeColumns.Trashed))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(TreeTable.TreeColumns.Trashed, value)
		End Set
	End Property

#End Region

#Region "Instances"

	''' <summary>
	''' A new item with a new key, marked as new: a to-do list shown expanded, its documents
	''' complete and empty.
	''' </summary>
	Public Shared Function d(ByVal context As ConnectionContext) As TreeItem
		Dim item As New TreeItem(context)
		item._values(TreeTable.TreeColumns.Expanded) = True
		item._values(TreeTable.TreeColumns.MemoComplete) = True
		item._values(TreeTable.TreeColumns.SpreadsheetComplete) = True
		item.RegisterNew()
		Return item
	End Function

	''' <summary>The item a stored row holds.</summary>
	Public Shared Function a(ByVal context As ConnectionContext, ByVal row As DataRow) As TreeItem
		Dim item As New TreeItem(context)
		item._values.Load(row, TreeColumnList)
		Return item
	End Function

	''' <summary>A copy of the item, made as the options say.</summary>
	Public Shared Function c(ByVal context As ConnectionContext, ByVal source As TreeItem, Optional ByVal options As CopyOptions = CopyOptions.None) As TreeItem
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New TreeItem(context)
		item._values = source._values.Copy()
		item.CloneInternal(options, source)
		Return item
	End Function

	Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return TreeItem.c(Me.Repository, Me, flags)
	End Function

#End Region

End Class
