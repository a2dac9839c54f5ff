' The file keeps case-insensitive URI patterns and builds a Uri from text. When the text does not
' parse on its own, it retries with one of two prefixes.
Imports System.Text.RegularExpressions

''' -----------------------------------------------------------------------------
''' <summary>
''' A Uri helper class
''' </summary>
''' -----------------------------------------------------------------------------
Friend NotInheritable Class UriHelper
	''' <summary>
	''' The match must begin at the start of the text or after a character outside the listed set.
	''' It accepts scheme-like, www-style or domain-and-path forms, and the final lookahead stops a
	''' match from ending inside a word.
	''' </summary>
	Public Shared ReadOnly AbsoluteUriRegex As New Regex("(\A|[^:?A-Za-z0-9_.@\[\]-])((([a-z][\w-]*:(/{1,3}|[a-z0-9%])|www\d{0,3}[.]|[a-z0-9.\/-]+[.][a-z]{2,4}/)(\{1,3}|[a-z0-9.,_@%&?+=\~/#-]*[a-z0-9@%&_+=\/#-])?)|(:(/{1,3}|[a-z0-9%])|www\d{0,3}[.]|[a-z0-9.\/-]+[.][a-z]{2,4}/)(\{1,3}|[a-z0-9.,_@%&?+=\~/#-]*[a-z0-9@%&_+=\/#-])?(?![?A-Za-z0-9_.@\[\]-]))(?![A-Za-z0-9_-])", RegexOptions.IgnoreCase)
	Private Shared ReadOnly SecondUriRegex As New Regex(StringTable.GetString(299825), RegexOptions.IgnoreCase)
	Private Shared ReadOnly ThirdUriRegex As New Regex(StringTable.GetString(301282), RegexOptions.IgnoreCase)

	''' <summary>
	''' This throws so that the class is used only through its shared members.
	''' </summary>
	Private Sub New()
		Throw New InvalidOperationException(StringTable.GetString(302033))
	End Sub

	Public Shared Function CreateUri(ByVal value As String) As Uri
		Dim result As Uri
		Try
			result = New Uri(value)
		Catch ex As UriFormatException
			If value.StartsWith(StringTable.GetString(302020)) Then
				result = New Uri(StringTable.GetString(79309) & value)
			Else
				result = New Uri(StringTable.GetString(54680) & value)
			End If
		End Try
		Return result
	End Function
End Class
