''' <summary>
''' Writes a Guid as the text that a task's permalink carries.
''' </summary>
Friend Module GuidFormatter

	''' <summary>Returns the Guid as lowercase text without braces.</summary>
	Public Function a(ByVal value As Guid) As String
		Return value.ToString("D")
	End Function

End Module
