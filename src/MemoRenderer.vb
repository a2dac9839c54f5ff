''' <summary>
''' Turns a memo or note (the OpenXML document the database keeps) into text for an export: a
''' gives its plain text or that text as HTML; d gives the HTML of a memo section.
''' </summary>
Friend NotInheritable Class MemoRenderer

	Private Sub New()
	End Sub

	''' <summary>The document's text; with html True encoded for HTML, line breaks as br tags.</summary>
	Public Shared Function a(ByVal data As Byte(), ByVal html As Boolean) As String
		Dim text As String = TextOf(data)
		If html Then Return HtmlUtil.HtmlEncodeWithBreaks(text, True)
		Return text
	End Function

	''' <summary>
	''' The HTML of a memo section: the opening of its block, which carries the id given (a), and its
	''' paragraphs with the closing of the block (b). The document keeps no pictures, so
	''' embedData changes nothing.
	''' </summary>
	Public Shared Function d(ByVal data As Byte(), ByVal embedData As Boolean, ByVal id As String) As RenderedMemo
		Dim body As New Text.StringBuilder()
		For Each line As String In TextOf(data).Replace(vbCrLf, vbLf).Split(ChrW(10))
			body.Append("<p>").Append(HtmlUtil.g(line)).Append("</p>")
		Next
		body.Append("</div>")
		Return New RenderedMemo("<div class=""memo"" id=""" & HtmlUtil.g(id) & """>", body.ToString())
	End Function

	Private Shared Function TextOf(ByVal data As Byte()) As String
		If data Is Nothing OrElse data.Length = 0 Then Return String.Empty
		Using document As New NoteDocument2()
			document.OpenXmlBytes = data
			Return document.Text
		End Using
	End Function

	''' <summary>A memo as HTML: the opening of its block (a) and the rest (b).</summary>
	Friend NotInheritable Class RenderedMemo
		Inherits RenderedHtml

		Public Sub New(ByVal head As String, ByVal body As String)
			MyBase.New(head, body)
		End Sub

	End Class

End Class
