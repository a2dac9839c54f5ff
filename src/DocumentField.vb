''' <summary>
''' A document a record keeps in its own columns (a tree item's memo or spreadsheet, a task's
''' note), read and written through the record: the columns are those the py (or qh) names.
''' Writing counts the columns as changed in the record, so storing the record stores the document.
''' </summary>
Friend NotInheritable Class DocumentField

	Private ReadOnly _record As FilterRecord
	Private ReadOnly _columns As py

	Public Sub New(ByVal record As FilterRecord, ByVal columns As py)
		ArgumentGuard.c(record, StringTable.a(7560))
		ArgumentGuard.c(columns, StringTable.a(1959))
		Me._record = record
		Me._columns = columns
	End Sub

	''' <summary>True when the document is complete: its bytes and text may be read.</summary>
	Public ReadOnly Property IsComplete As Boolean
		Get
			Dim value As Object = Me._record.GetField(Me._columns.IsCompleteColumn)
			Return value IsNot Nothing AndAlso CBool(value)
		End Get
	End Property

	''' <summary>The document's bytes; Nothing when there are none.</summary>
	Public ReadOnly Property Data As Byte()
		Get
			Return TryCast(Me._record.GetField(Me._columns.DataColumn), Byte())
		End Get
	End Property

	''' <summary>True when the document has bytes.</summary>
	Public ReadOnly Property HasData As Boolean
		Get
			Dim bytes As Byte() = Me.Data
			Return bytes IsNot Nothing AndAlso 0 < bytes.Length
		End Get
	End Property

	''' <summary>The document's plain text; an empty string when there is none.</summary>
	Public ReadOnly Property Text As String
		Get
			Dim value As Object = Me._record.GetField(Me._columns.TextColumn)
			If value Is Nothing Then Return String.Empty
			Return CStr(value)
		End Get
	End Property

	''' <summary>
	''' Replaces the document with the bytes and their plain text; the document is then complete.
	''' </summary>
	Public Sub SetData(ByVal data As Byte(), ByVal text As String)
		Me.Write(Me._columns.DataColumn, data)
		Me.Write(Me._columns.TextColumn, text)
		Me.Write(Me._columns.IsCompleteColumn, True)
	End Sub

	Private Sub Write(ByVal column As TableColumn, ByVal value As Object)
		Me._record.SetPropertyValue(column)
		Me._record.SetField(column, value)
	End Sub

End Class
