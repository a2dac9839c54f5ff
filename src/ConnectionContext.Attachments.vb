''' <summary>
''' The attachment and reminder tables on a connection context, made on first use like the
''' model's other tables (ConnectionContext.Tables.vb).
''' </summary>
Partial Friend Class ConnectionContext

	Private _attachments As AttachmentService
	Private _reminders As ReminderStore

	''' <summary>
	''' The attachments of tasks, memos and spreadsheets; its Data table keeps the content of
	''' embedded files.
	''' </summary>
	Public ReadOnly Property Attachments As AttachmentService
		Get
			If Me._attachments Is Nothing Then
				Me._attachments = New AttachmentService(Me, Me.Provider)
				Me.AddTable(Me._attachments.AbstractTable)
				Me.AddTable(Me._attachments.Data.AbstractTable)
			End If
			Return Me._attachments
		End Get
	End Property

	''' <summary>The reminders of the tasks.</summary>
	Public ReadOnly Property Reminders As ReminderStore
		Get
			If Me._reminders Is Nothing Then
				Me._reminders = New ReminderStore(Me, Me.Provider)
				Me.AddTable(Me._reminders.AbstractTable)
			End If
			Return Me._reminders
		End Get
	End Property

End Class
