Imports System.Globalization

''' <summary>
''' Writes colours for HTML and CSS.
''' </summary>
Friend Module ColorUtil

	''' <summary>Returns the colour as #RRGGBB.</summary>
	Public Function a(ByVal color As Color) As String
		Return "#" & color.R.ToString("X2", CultureInfo.InvariantCulture) & color.G.ToString("X2", CultureInfo.InvariantCulture) & color.B.ToString("X2", CultureInfo.InvariantCulture)
	End Function

End Module
