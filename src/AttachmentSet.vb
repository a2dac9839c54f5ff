''' <summary>
''' The attachments of one owner: a task or a memo or spreadsheet of the list tree, named by its
''' key and its kind. An attachment stores the owner's key and the name of the owner's table
''' (ParentTable).
''' </summary>
Friend NotInheritable Class AttachmentSet

	Private ReadOnly _parentGuid As Guid?
	Private ReadOnly _kind As AttachmentKind

	''' <summary>The attachments of the owner with the key; Nothing names no owner, so the set is empty.</summary>
	Public Sub New(ByVal parentGuid As Guid?, ByVal kind As AttachmentKind)
		Me._parentGuid = parentGuid
		Me._kind = kind
	End Sub

	''' <summary>The owner's key; Nothing when there is no owner.</summary>
	Public ReadOnly Property ParentGuid As Guid?
		Get
			Return Me._parentGuid
		End Get
	End Property

	''' <summary>What the owner is.</summary>
	Public ReadOnly Property Kind As AttachmentKind
		Get
			Return Me._kind
		End Get
	End Property

	''' <summary>The name of the owner's table: the tasks table for a task, the tree table otherwise.</summary>
	Public ReadOnly Property ParentTable As String
		Get
			If Me._kind = AttachmentKind.a Then Return ColumnCatalog.StandardColumns.Guid.TableName
			Return TreeTable.TreeColumns.Guid.TableName
		End Get
	End Property

	''' <summary>True when the attachment belongs to this set's owner.</summary>
	Public Function Contains(ByVal attachment As AttachmentRecord) As Boolean
		If attachment Is Nothing OrElse Not Me._parentGuid.HasValue Then Return False
		Return attachment.ParentGuid.HasValue AndAlso attachment.ParentGuid.Value = Me._parentGuid.Value AndAlso String.Equals(attachment.ParentTable, Me.ParentTable, StringComparison.Ordinal)
	End Function

End Class
