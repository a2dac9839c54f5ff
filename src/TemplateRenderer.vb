Imports System.Text.RegularExpressions

''' <summary>
''' Fills in the tokens of a template text. A token is a name in braces, "{StorageCount}".
''' </summary>
Friend Module TemplateRenderer

	Private ReadOnly TokenPattern As New Regex("\{(?<name>[A-Za-z_][A-Za-z0-9_]*)\}")

	''' <summary>
	''' Returns the template with each token replaced by what the function gives for its name;
	''' where the function gives Nothing the token stays as written. Nothing gives Nothing.
	''' </summary>
	Public Function a(ByVal template As String, ByVal replace As Func(Of String, String)) As String
		If template Is Nothing Then Return Nothing
		Return TokenPattern.Replace(template,
			Function(m As Match)
				Dim replacement As String = replace(m.Groups("name").Value)
				Return If(replacement, m.Value)
			End Function)
	End Function

End Module
