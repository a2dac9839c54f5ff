''' <summary>
''' Makes fonts by name.
''' </summary>
Friend Module FontFactory

	''' <summary>Returns the font of the name and size, bold or regular; an unknown name gives the default font family.</summary>
	Public Function a(ByVal name As String, ByVal size As Single, ByVal bold As Boolean) As Font
		Dim style As FontStyle = If(bold, FontStyle.Bold, FontStyle.Regular)
		If String.IsNullOrEmpty(name) Then Return New Font(SystemFonts.DefaultFont.FontFamily, size, style)
		Return New Font(name, size, style)
	End Function

End Module
