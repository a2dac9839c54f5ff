''' <summary>
''' The store of a list of values tasks can carry (priorities, statuses, types, contexts,
''' contacts) or of the saved filters: it lists, names and colours its values for the dialogs
''' (FilterModel2) and keeps them through the store's members (ApplyToItem, DeleteItems with a
''' replacement value, ItemsChanged).
''' </summary>
Friend MustInherit Class ValueListModel(Of T As ArchivableRecord)
	Inherits ModelStoreBase(Of T)
	Implements FilterModel2

	''' <summary>The name of the empty value.</summary>
	Public Const NoneName As String = "(None)"

	Protected Sub New()
		MyBase.New()
	End Sub

	''' <summary>The name of a value.</summary>
	Protected MustOverride Function GetName(ByVal item As T) As String

	''' <summary>The colour a value is shown in; Color.Empty for none.</summary>
	Protected Overridable Function GetColor(ByVal item As T) As Color
		Return Color.Empty
	End Function

	''' <summary>True when a task may carry no value of the list.</summary>
	Public MustOverride ReadOnly Property CanBeEmpty As Boolean Implements FilterModel2.CanBeEmpty

	''' <summary>The name the empty value is shown under.</summary>
	Public ReadOnly Property EmptyName As String
		Get
			Return NoneName
		End Get
	End Property

	Public ReadOnly Property AlwaysSetToNoneText As String Implements FilterModel2.AlwaysSetToNoneText
		Get
			Return "Always set to " & NoneName & " without asking"
		End Get
	End Property

	Private ReadOnly Property ListTable As ListTableInfo Implements FilterModel2.Table
		Get
			Return New ListTableInfo(Me.DbTable.PositionColumns)
		End Get
	End Property

	Public Function GetByGuid(ByVal id As Guid) As String Implements FilterModel2.GetByGuid
		Dim item As T = Me.FindIncludingTrashed(id)
		If item Is Nothing Then Return String.Empty
		Return Me.GetName(item)
	End Function

	Public Function GetRowByGuid(ByVal id As Guid) As EntityBase Implements FilterModel2.GetRowByGuid
		Return Me.GetIncludingTrashed(id)
	End Function

	''' <summary>The values, not in the trash, in the list's order.</summary>
	Private Function GetEntries() As IList(Of ListEntry)
		Return Me.a().Select(Function(item As T) New ListEntry(New BarItemTag(New Guid?(item.Guid)) With {.Name = Me.GetName(item)}, Me.GetColor(item))).ToList()
	End Function

	''' <summary>The entry of the empty value; Nothing when the list has none.</summary>
	Private Function GetEmptyEntry() As ListEntry
		If Not Me.CanBeEmpty Then Return Nothing
		Dim noValue As Guid? = Nothing
		Return New ListEntry(New BarItemTag(noValue) With {.Name = NoneName}, Color.Empty)
	End Function

	Public Function GetListFiller() As ListFiller Implements FilterModel2.GetListFiller
		Return New ListFiller(Me.GetEntries(), Me.GetEmptyEntry())
	End Function

	Public Function GetReportItems() As ListMenuBuilder Implements FilterModel2.GetReportItems
		Return New ListMenuBuilder(Me.GetEntries(), Me.GetEmptyEntry())
	End Function

	''' <summary>Fills the combo box of the list's default value.</summary>
	Public Function GetItemWithoutData() As ListEntries
		Return New ListEntries(Me.GetListFiller())
	End Function

	''' <summary>The same as GetItemWithoutData.</summary>
	Public Function GetNullItem() As ListEntries
		Return Me.GetItemWithoutData()
	End Function

End Class
