''' <summary>
''' Gives the tables of a connection context the storage of their records: memory, or the tables of
''' an open database file.
''' </summary>
Friend Class ItemProvider

	Private ReadOnly _handle As DbConnectionHandle

	''' <summary>Records are kept in the database file of the handle, or in memory when it has none.</summary>
	Public Sub New(Optional ByVal handle As DbConnectionHandle = Nothing)
		Me._handle = If(handle, New DbConnectionHandle(Nothing))
	End Sub

	''' <summary>The connection the records are stored through.</summary>
	Public ReadOnly Property Connection As DbConnectionHandle
		Get
			Return Me._handle
		End Get
	End Property

	''' <summary>The storage of the collection's records.</summary>
	Public Function CreateStorage(Of K As FilterRecord)(ByVal collection As ArchivableCollection(Of K)) As DataTable(Of Guid, K)
		Return New RecordStorage(Of K)(collection, Me._handle)
	End Function

End Class
