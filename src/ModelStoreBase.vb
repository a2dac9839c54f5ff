Imports System.Globalization

''' <summary>
''' The base of the data models' stores: each works on its table of the open database
''' (DataAccess.DbManager.Handle), which GetTable picks, and names its columns in its texts.
''' </summary>
Friend MustInherit Class ModelStoreBase(Of T As EntityBase)
	Inherits RecordStore(Of T)

	Protected Sub New()
		MyBase.New()
	End Sub

	''' <summary>The store's table in the repository.</summary>
	Protected MustOverride Function GetTable(ByVal repository As ConnectionContext) As PositionedTableBase(Of T)

	''' <summary>The store's table in the open database; InvalidOperationException when none is open.</summary>
	Protected NotOverridable Overrides Function iq() As Object
		If Not DataAccess.DbManager.IsRepositoryOpen Then Throw New InvalidOperationException("No database is open.")
		Return Me.GetTable(DataAccess.DbManager.Handle)
	End Function

	''' <summary>The text (a format with one place) filled in with the name of the column.</summary>
	Protected Overrides Function GetLocalizedText(ByVal key As String, ByVal columnIndex As Integer) As String
		Return String.Format(CultureInfo.CurrentCulture, key, Me.DbTable.Columns(columnIndex).Name)
	End Function

	''' <summary>The records, not in the trash, that the condition selects (all for Nothing), in the table's order.</summary>
	Public Overloads Function a(Optional ByVal where As IFilter(Of T) = Nothing) As QueryResult(Of T)
		Return New QueryResult(Of T)(Me.Find(where).Where(Function(item As T) Not item.IsTrashed).ToList())
	End Function

	''' <summary>Reports the records, already stored, as added.</summary>
	Public Sub CreateNewItems(ByVal items As IEnumerable(Of T))
		ArgumentGuard.c(items, StringTable.a(52021))
		Dim added As IList(Of EntityBase) = items.Cast(Of EntityBase)().ToList()
		If added.Count = 0 Then Return
		Me.AddTask(New ChangeSet3(Me, added, TaskStateFlags.None, True))
	End Sub

End Class
