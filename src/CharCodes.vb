''' <summary>
''' Turns character codes into characters.
''' </summary>
Friend Module CharCodes

	''' <summary>Returns the character of the given code.</summary>
	Public Function b(ByVal code As Integer) As Char
		Return ChrW(code)
	End Function

	''' <summary>Returns the character of the given code.</summary>
	Public Function FromCode(ByVal code As Integer) As Char
		Return ChrW(code)
	End Function

End Module
