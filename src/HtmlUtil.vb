Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Encodes text for HTML, XML and CSV output, and for captions.
''' </summary>
Friend Module HtmlUtil

	''' <summary>Returns the text HTML-encoded, for element content.</summary>
	Public Function g(ByVal text As String) As String
		Return WebUtility.HtmlEncode(If(text, ""))
	End Function

	''' <summary>Returns the text HTML-encoded; with lineBreaks each line break becomes a br tag.</summary>
	Public Function HtmlEncodeWithBreaks(ByVal text As String, ByVal lineBreaks As Boolean) As String
		Dim encoded As String = WebUtility.HtmlEncode(If(text, ""))
		If lineBreaks Then encoded = encoded.Replace(vbCrLf, vbLf).Replace(vbLf, "<br />")
		Return encoded
	End Function

	''' <summary>Returns the text as the content of a quoted CSV cell: quotes are doubled, and without keepLineBreaks line breaks become spaces.</summary>
	Public Function EscapeCsvCell(ByVal text As String, ByVal keepLineBreaks As Boolean) As String
		Dim cell As String = If(text, "").Replace("""", """""")
		If Not keepLineBreaks Then cell = cell.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
		Return cell
	End Function

	''' <summary>Returns a name as a one-line caption: line breaks become spaces and an ampersand is doubled so it shows.</summary>
	Public Function n(ByVal text As String) As String
		Return If(text, "").Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ").Replace("&", "&&")
	End Function

	''' <summary>Returns a readable stream over resource data.</summary>
	Public Function c(ByVal data As Object) As Stream
		If TypeOf data Is Byte() Then Return New MemoryStream(DirectCast(data, Byte()), False)
		If TypeOf data Is String Then Return New MemoryStream(Encoding.UTF8.GetBytes(DirectCast(data, String)), False)
		Throw New ArgumentException("data")
	End Function

	''' <summary>Returns a secret as stored text, so it does not stand in the settings file as typed.</summary>
	Public Function SimplyEncodeString(ByVal text As String) As String
		Return Convert.ToBase64String(Encoding.UTF8.GetBytes(If(text, "")))
	End Function

	''' <summary>Returns the secret that SimplyEncodeString stored; text that is not stored that way comes back as it is.</summary>
	Public Function Decode(ByVal text As String) As String
		If String.IsNullOrEmpty(text) Then Return ""
		Try
			Return Encoding.UTF8.GetString(Convert.FromBase64String(text))
		Catch ex As FormatException
			Return text
		End Try
	End Function

End Module
