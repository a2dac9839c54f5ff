Imports Tellenia.Stdlw.Attachments
Imports VistaDB.Provider

''' <summary>
''' Attachments kept in a database file built by the schema upgrade: one added to a task is read
''' back from the store with its content.
''' </summary>
Public Class AttachmentTests
	Implements IDisposable

	''' <summary>
	''' Each test instance gets its own file under the temp folder, named from a fresh Guid in "N"
	''' form (32 hex digits, no dashes), so no two instances share a database file.
	''' </summary>
	Private ReadOnly _fileName As String = IO.Path.Combine(IO.Path.GetTempPath(), "attachments-" & Guid.NewGuid().ToString("N") & ".vdb")

	Public Sub New()
		' xUnit creates a new instance for each test, so each test starts from a database just
		' built by the schema upgrade.
		SchemaUpgradeRunner.CreateDatabase(Me._fileName, New MigrationLog())
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		' Dispose runs after each test, and the Exists check keeps it from throwing when the file
		' was never made.
		If IO.File.Exists(Me._fileName) Then IO.File.Delete(Me._fileName)
	End Sub

	<Fact>
	Public Sub AnEmbeddedFileAddedToATaskIsReadBack()
		Dim task As Guid = Guid.NewGuid()
		Dim content As Byte() = {7, 8, 9}
		' The write uses one connection and the read a second one opened after the first is
		' disposed, so the test sees what reached the file.
		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			Dim store As AttachmentService = New ConnectionContext(connection).Attachments
			Dim attachment As Attachment3 = store.CreateItem()
			attachment.Type = AttachmentType.EmbeddedFile
			attachment.ShortFileName = "plan.txt"
			' The bytes are stored apart; the returned Guid is how the attachment refers to them,
			' and ReadData takes it back.
			attachment.AttachmentDataGuid = store.AddData(content, attachment.ShortFileName)
			store.Add(New AttachmentSet(task, AttachmentKind.a), attachment)
		End Using
		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			Dim store As AttachmentService = New ConnectionContext(connection).Attachments
			Dim found As Attachment3 = store.a(task).Single()
			Xunit.Assert.Equal(AttachmentType.EmbeddedFile, found.Type)
			Xunit.Assert.Equal("plan.txt", found.ShortFileName)
			Xunit.Assert.Equal(content, store.ReadData(found.AttachmentDataGuid.Value))
			' A Memo set for the same task must stay empty, so the kind keeps sets apart.
			Xunit.Assert.Empty(store.u(New AttachmentSet(task, AttachmentKind.Memo)))
		End Using
	End Sub

End Class
