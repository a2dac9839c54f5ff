''' <summary>
''' The numbers of the texts that RM.GetStringFromID looks up.
''' </summary>
Friend Module ResourceIDs

	Public Const Notes As Integer = 1
	Public Const msg438 As Integer = 438
	Public Const msg907 As Integer = 907
	Public Const msg1421 As Integer = 1421
	Public Const msg1422 As Integer = 1422
	Public Const msg1543 As Integer = 1543
	Public Const msg1811 As Integer = 1811
	Public Const msg2163 As Integer = 2163
	Public Const msg2168 As Integer = 2168
	Public Const msg2190 As Integer = 2190
	Public Const msg2212 As Integer = 2212
	Public Const msg2247 As Integer = 2247
	Public Const msg2284 As Integer = 2284
	Public Const msg2285 As Integer = 2285
	Public Const msg2286 As Integer = 2286
	Public Const msg2296 As Integer = 2296

End Module

''' <summary>
''' Looks up the program's numbered texts. Like StringTable, it holds no text: each number
''' gives its own token, "msg" followed by the number.
''' </summary>
Friend Module RM

	''' <summary>Returns the token of the numbered text.</summary>
	Public Function GetStringFromID(ByVal id As Integer) As String
		Return "msg" & id.ToString(Globalization.CultureInfo.InvariantCulture)
	End Function

End Module
