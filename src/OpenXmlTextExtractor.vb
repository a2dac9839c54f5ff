''' <summary>
''' Reads the plain text of a note stored as OpenXML (.docx) bytes.
''' </summary>
Friend NotInheritable Class OpenXmlTextExtractor
	Implements IDisposable

	Private ReadOnly _document As New NoteDocument2()

	''' <summary>The plain text of the document, paragraphs separated by line breaks.</summary>
	Public Function a(ByVal openXmlBytes As Byte()) As String
		Me._document.OpenXmlBytes = openXmlBytes
		Return Me._document.Text
	End Function

	Public Sub Dispose() Implements IDisposable.Dispose
		Me._document.Dispose()
	End Sub

End Class
