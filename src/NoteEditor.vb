''' <summary>
''' The rich text editor of task notes, list memos, release notes and rendered task documents.
''' Besides the editor's own members it appends text (n: template text as written; m: a field
''' value) and can find and mark the web addresses in its text.
''' </summary>
Friend Class NoteEditor
	Inherits DevExpress.XtraRichEdit.RichEditControl

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Marks the web addresses in the text as links (or stops marking them). RichTextBox finds
	''' addresses only when text changes, so the text is given again. With markModified False the
	''' editor does not count this as a change by the user.
	''' </summary>
	Public Sub HighlightUrls(ByVal enabled As Boolean, ByVal markModified As Boolean)
		Dim wasModified As Boolean = Me.Modified
		Dim selectionStart As Integer = Me.SelectionStart
		Dim rtf As String = Me.Rtf
		Me.DetectUrls = enabled
		Me.Rtf = rtf
		Me.Select(Math.Min(selectionStart, Me.TextLength), 0)
		Me.Modified = markModified OrElse wasModified
	End Sub

	''' <summary>Appends a field value; its line breaks become paragraph breaks of the document.</summary>
	Public Sub m(ByVal value As String)
		If String.IsNullOrEmpty(value) Then Return
		Me.Document.AppendText(value.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf))
	End Sub

	''' <summary>Appends text as it is written.</summary>
	Public Sub n(ByVal text As String)
		If String.IsNullOrEmpty(text) Then Return
		Me.Document.AppendText(text)
	End Sub

End Class
