''' <summary>
''' The one note document the program shares for converting note text (the importer reuses it for
''' every task's note): a NoteDocument2 reached through shared members. CreateNewDocument empties
''' it before each use.
''' </summary>
Friend NotInheritable Class NoteDocument

	Private Shared ReadOnly _document As New NoteDocument2()

	Private Sub New()
	End Sub

	''' <summary>
	''' Empties the shared document (text and document variables). Returns True, as the editor's
	''' CreateNewDocument does; raiseInvalidOperation is kept for the same reason.
	''' </summary>
	Public Shared Function CreateNewDocument(ByVal raiseInvalidOperation As Boolean) As Boolean
		_document.OpenXmlBytes = Nothing
		Return True
	End Function

	''' <summary>The shared document's plain text.</summary>
	Public Shared Property Text As String
		Get
			Return _document.Text
		End Get
		Set(ByVal value As String)
			_document.Text = value
		End Set
	End Property

	''' <summary>The shared document as an OpenXML package.</summary>
	Public Shared ReadOnly Property OpenXmlBytes As Byte()
		Get
			Return _document.OpenXmlBytes
		End Get
	End Property

End Class
