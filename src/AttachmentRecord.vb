''' <summary>
''' One record of the attachments table (AttachmentService): who it belongs to, as the owner's key
''' (ParentGuid) and the name of the owner's table (ParentTable: the tasks table for a task's
''' attachment, the tree table for a memo's or spreadsheet's). Attachment3 adds what is attached.
''' Every setter counts its column as changed before it stores the value.
''' </summary>
Friend MustInherit Class AttachmentRecord
	Inherits EntityBase

	Protected _values As RecordValues

	Protected Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(AttachmentService.ColumnList)
	End Sub

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.Attachments.AbstractTable
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(AttachmentService.ColumnDefinitions.Guid), System.Guid)
		End Get
	End Property

	''' <summary>The key of the task, memo or spreadsheet the attachment belongs to.</summary>
	Public Property ParentGuid As System.Guid?
		Get
			Dim value As Object = Me._values(AttachmentService.ColumnDefinitions.ParentGuid)
			If value Is Nothing Then Return Nothing
			Return CType(value, System.Guid)
		End Get
		Friend Set(ByVal value As System.Guid?)
			Me.Store(AttachmentService.ColumnDefinitions.ParentGuid, If(value.HasValue, CObj(value.Value), Nothing))
		End Set
	End Property

	''' <summary>The name of the table the owner is kept in.</summary>
	Public Property ParentTable As String
		Get
			Return CStr(Me._values(AttachmentService.ColumnDefinitions.ParentTable))
		End Get
		Friend Set(ByVal value As String)
			Me.Store(AttachmentService.ColumnDefinitions.ParentTable, If(value, String.Empty))
		End Set
	End Property

	Protected Overrides Property IsTrashedInternal As Boolean
		Get
			Return CBool(Me._values(AttachmentService.ColumnDefinitions.Trashed))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(AttachmentService.ColumnDefinitions.Trashed, value)
		End Set
	End Property

	Protected Overrides Function GetValue(ByVal column As Integer) As Object
		Return Me._values(column)
	End Function

	Protected Overrides Sub SetValue(ByVal column As Integer, ByVal value As Object)
		Me._values(column) = value
	End Sub

	''' <summary>Counts the column as changed, then stores the value.</summary>
	Protected Sub Store(ByVal column As IColumn, ByVal value As Object)
		Me.SetValueInEditScope(column)
		Me._values(column) = value
	End Sub

End Class
