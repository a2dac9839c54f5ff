''' <summary>
''' A list of values tasks can carry (priorities, statuses, types, contexts, contacts), as the
''' dialogs that pick, filter by or replace such values use it.
''' </summary>
Friend Interface FilterModel2

	''' <summary>The text of the choice that always gives the tasks of a deleted value no value.</summary>
	ReadOnly Property AlwaysSetToNoneText As String
	''' <summary>True when a task may carry no value of the list.</summary>
	ReadOnly Property CanBeEmpty As Boolean
	''' <summary>What the filter dialog reads of the list's table: its position columns.</summary>
	ReadOnly Property Table As ListTableInfo

	''' <summary>The name of the value with the id (also of a value in the trash); empty for an unknown id.</summary>
	Function GetByGuid(ByVal id As Guid) As String
	''' <summary>The value with the id, also when it is in the trash.</summary>
	Function GetRowByGuid(ByVal id As Guid) As EntityBase
	''' <summary>Fills combo boxes and list views with the values.</summary>
	Function GetListFiller() As ListFiller
	''' <summary>Fills menus with the values.</summary>
	Function GetReportItems() As ListMenuBuilder

End Interface
