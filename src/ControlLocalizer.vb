Imports System.Globalization

''' <summary>
''' Fits a window to the user's language. The program ships no translated texts, so this sets the
''' reading order: right-to-left languages get a mirrored window.
''' </summary>
Friend Module ControlLocalizer

	''' <summary>Sets the window's reading order from the current user interface culture.</summary>
	Public Sub Localize(ByVal form As Form)
		If form Is Nothing Then Return
		Dim rightToLeft As Boolean = CultureInfo.CurrentUICulture.TextInfo.IsRightToLeft
		form.RightToLeft = If(rightToLeft, Windows.Forms.RightToLeft.Yes, Windows.Forms.RightToLeft.No)
		form.RightToLeftLayout = rightToLeft
	End Sub

	''' <summary>The same as <see cref="Localize"/>.</summary>
	Public Sub a(ByVal form As Form)
		Localize(form)
	End Sub

End Module
