''' <summary>
''' The update sequence numbers (USN) of a database: each change logged for sync gets the next one.
''' The last number given is kept in the sync metadata table (its push counter column), or in
''' memory when the context has no database file.
''' </summary>
Friend NotInheritable Class UsnCounter

	Private ReadOnly _handle As DbConnectionHandle
	Private _memory As Long

	Public Sub New(ByVal handle As DbConnectionHandle)
		ArgumentGuard.c(handle, StringTable.a(7220))
		Me._handle = handle
	End Sub

	''' <summary>The next number: one more than the last given, which it becomes.</summary>
	Public Function GetNext() As Long
		If Me._handle.Connection Is Nothing Then
			Me._memory += 1
			Return Me._memory
		End If
		Dim editor As New SchemaEditor(Me._handle.Connection)
		Dim table As String = StringTable.a(4192)
		Dim counter As String = StringTable.a(4327)
		Dim rows As List(Of Dictionary(Of String, Object)) = editor.GetRows(table, Nothing, Nothing, New String() {StringTable.a(995), counter})
		If rows.Count = 0 Then
			editor.InsertRow(table, New Dictionary(Of String, Object) From {{StringTable.a(995), Guid.NewGuid()}, {counter, 1L}})
			Return 1L
		End If
		Dim value As Object = rows(0)(counter)
		Dim usn As Long = If(value Is Nothing, 0L, CLng(value)) + 1L
		editor.UpdateRows(table, New Dictionary(Of String, Object) From {{counter, usn}}, CType(rows(0)(StringTable.a(995)), Guid))
		Return usn
	End Function

	''' <summary>The same as GetNext.</summary>
	Public ReadOnly Property a As Long
		Get
			Return Me.GetNext()
		End Get
	End Property

End Class
