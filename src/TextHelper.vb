Imports System.Globalization
Imports System.Runtime.CompilerServices

''' <summary>
''' Checks and cleans the text that users type in.
''' </summary>
Friend Module TextHelper

	''' <summary>True when the text is Nothing, empty or only white space.</summary>
	<Extension()>
	Public Function IsEmpty(ByVal text As String) As Boolean
		Return String.IsNullOrWhiteSpace(text)
	End Function

	''' <summary>True when the text is Nothing or empty.</summary>
	Public Function IsNullOrEmpty(ByVal text As String) As Boolean
		Return String.IsNullOrEmpty(text)
	End Function

	''' <summary>True when the text is Nothing, empty or only white space.</summary>
	Public Function a(ByVal text As String) As Boolean
		Return String.IsNullOrWhiteSpace(text)
	End Function

	''' <summary>True when the text is Nothing or empty.</summary>
	Public Function IsNothingOrEmpty(ByVal text As String) As Boolean
		Return String.IsNullOrEmpty(text)
	End Function

	''' <summary>Returns the text without leading and trailing white space; Nothing gives "".</summary>
	Public Function TrimmedOrEmpty(ByVal text As String) As String
		If text Is Nothing Then Return ""
		Return text.Trim()
	End Function

	''' <summary>Returns a typed or pasted code without white space of any kind; Nothing gives "".</summary>
	Public Function d(ByVal text As String) As String
		If text Is Nothing Then Return ""
		Return New String(text.Where(Function(ch) Not Char.IsWhiteSpace(ch)).ToArray())
	End Function

	''' <summary>Returns the text trimmed; Nothing gives "".</summary>
	Public Function Sanitize(ByVal text As String) As String
		Return TrimmedOrEmpty(text)
	End Function

	''' <summary>Splits a list typed by the user at commas, semicolons and line breaks into its trimmed, non-empty entries.</summary>
	Public Function SplitEntries(ByVal text As String) As IEnumerable(Of String)
		If text Is Nothing Then Return New String() {}
		Return text.Split(New Char() {","c, ";"c, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries) _
			.Select(Function(entry) entry.Trim()).Where(Function(entry) entry.Length > 0).ToList()
	End Function

	''' <summary>Returns a date text as the invariant text of its OLE Automation date number, or Msg.No when it holds no date.</summary>
	Public Function ToOADateString(ByVal text As String) As String
		Dim value As Date
		If Not Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.AssumeLocal, value) _
			AndAlso Not Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.AssumeLocal, value) Then Return Msg.No
		Return value.ToOADate().ToString(CultureInfo.CurrentCulture)
	End Function

End Module
