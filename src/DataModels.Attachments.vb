''' <summary>The attachment models, which hand out the attachments of the open database.</summary>
Partial Friend NotInheritable Class DataModels

	Private Shared ReadOnly _modelAttachments As New AttachmentModel()
	Private Shared ReadOnly _modelAttachmentData As New AttachmentDataModel()

	''' <summary>The attachments of tasks, memos and spreadsheets.</summary>
	Public Shared ReadOnly Property ModelAttachments As AttachmentModel
		Get
			Return _modelAttachments
		End Get
	End Property

	''' <summary>The content of the embedded files attached.</summary>
	Public Shared ReadOnly Property ModelAttachmentData As AttachmentDataModel
		Get
			Return _modelAttachmentData
		End Get
	End Property

End Class

''' <summary>
''' The attachments of the open database (DataModels.ModelAttachments): Store is its attachments
''' table; HasAttachments tells whether a task has attachments.
''' </summary>
Friend NotInheritable Class AttachmentModel

	Friend Sub New()
	End Sub

	''' <summary>The attachments table of the open database; InvalidOperationException when none is open.</summary>
	Public ReadOnly Property Store As AttachmentService
		Get
			If Not DataAccess.DbManager.IsRepositoryOpen Then Throw New InvalidOperationException("No database is open.")
			Return DataAccess.DbManager.Handle.Attachments
		End Get
	End Property

	''' <summary>True when the task has attachments (not in the trash).</summary>
	Public Function HasAttachments(ByVal taskGuid As Guid) As Boolean
		Return Me.Store.a(taskGuid).Count > 0
	End Function

End Class

''' <summary>
''' The content of the embedded files of the open database (DataModels.ModelAttachmentData).
''' </summary>
Friend NotInheritable Class AttachmentDataModel

	Friend Sub New()
	End Sub

	''' <summary>A stream that reads the content kept under the key.</summary>
	Public Function OpenData(ByVal dataGuid As Guid) As IO.Stream
		Return DataModels.ModelAttachments.Store.OpenData(dataGuid)
	End Function

End Class
