''' <summary>
''' The sync bookkeeping of a connection context: the changed columns and rows waiting for sync,
''' and the counter of update sequence numbers.
''' </summary>
Partial Friend Class ConnectionContext

	Private _dirtyColumns As DirtyColumnsTable
	Private _dirtyRows As DirtyRowsTable
	Private _syncMetadata As UsnCounter

	''' <summary>The table of the columns changed since the last sync.</summary>
	Public ReadOnly Property DirtyColumns As DirtyColumnsTable
		Get
			If Me._dirtyColumns Is Nothing Then
				Me._dirtyColumns = New DirtyColumnsTable(Me, Me.Provider)
				Me.AddTable(Me._dirtyColumns.AbstractTable)
			End If
			Return Me._dirtyColumns
		End Get
	End Property

	''' <summary>The table of the rows added or deleted since the last sync.</summary>
	Public ReadOnly Property DirtyRows As DirtyRowsTable
		Get
			If Me._dirtyRows Is Nothing Then
				Me._dirtyRows = New DirtyRowsTable(Me, Me.Provider)
				Me.AddTable(Me._dirtyRows.AbstractTable)
			End If
			Return Me._dirtyRows
		End Get
	End Property

	''' <summary>The update sequence numbers of the database.</summary>
	Public ReadOnly Property SyncMetadata As UsnCounter
		Get
			If Me._syncMetadata Is Nothing Then Me._syncMetadata = New UsnCounter(Me.Provider.Connection)
			Return Me._syncMetadata
		End Get
	End Property

End Class
