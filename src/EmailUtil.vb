Imports System.Net.Mail

''' <summary>
''' Opens web and mail links, and takes links and paths apart.
''' </summary>
Friend Module EmailUtil

	''' <summary>Opens the link in the program the system has for it.</summary>
	Public Sub OpenUrl(ByVal url As String)
		If String.IsNullOrEmpty(url) Then Return
		Try
			Process.Start(New ProcessStartInfo(url) With {.UseShellExecute = True})
		Catch ex As Exception
			Logger.LogException("OpenUrl " & url, ex)
		End Try
	End Sub

	''' <summary>Opens the link in the program the system has for it.</summary>
	Public Sub OpenLink(ByVal url As String)
		OpenUrl(url)
	End Sub

	''' <summary>Opens the link in the program the system has for it.</summary>
	Public Sub a(ByVal url As String)
		OpenUrl(url)
	End Sub

	''' <summary>Writes the message to the log and lets the window process its pending messages.</summary>
	Public Sub DoEventsForLogging(ByVal message As String)
		Logger.Write(message, Nothing)
		Application.DoEvents()
	End Sub

	''' <summary>Returns the link to write as an href: a link without a scheme gets http://.</summary>
	Public Function ToHref(ByVal url As String) As String
		If String.IsNullOrEmpty(url) Then Return ""
		If url.Contains("://") OrElse url.StartsWith("mailto:", StringComparison.OrdinalIgnoreCase) Then Return url
		Return "http://" & url
	End Function

	''' <summary>Returns the link as it is shown: without its scheme and without a trailing slash.</summary>
	Public Function ToDisplayUrl(ByVal url As String) As String
		If String.IsNullOrEmpty(url) Then Return ""
		Dim shown As String = url
		Dim schemeEnd As Integer = shown.IndexOf("://", StringComparison.Ordinal)
		If schemeEnd >= 0 Then shown = shown.Substring(schemeEnd + 3)
		Return shown.TrimEnd("/"c)
	End Function

	''' <summary>Returns the mailto link of the address, with the subject when one is given.</summary>
	Public Function MailtoLink(ByVal address As String, ByVal subject As String) As String
		Dim link As String = "mailto:" & If(address, "")
		If Not String.IsNullOrEmpty(subject) Then link &= "?subject=" & Uri.EscapeDataString(subject)
		Return link
	End Function

	''' <summary>True when the text is one well-formed e-mail address.</summary>
	Public Function m(ByVal address As String) As Boolean
		If String.IsNullOrWhiteSpace(address) Then Return False
		Try
			Return New MailAddress(address).Address = address.Trim()
		Catch ex As FormatException
			Return False
		End Try
	End Function

	''' <summary>
	''' Splits a stored path into its folder, which is returned, and its file name; isUrl tells
	''' whether the path is a web link, whose whole text is then the name.
	''' </summary>
	Public Function SplitPath(ByVal path As String, ByRef isUrl As Boolean, ByRef name As String) As String
		path = If(path, "")
		isUrl = path.Contains("://")
		If isUrl Then
			name = path
			Return ""
		End If
		Dim cut As Integer = path.LastIndexOfAny(New Char() {"\"c, "/"c})
		name = path.Substring(cut + 1)
		Return If(cut < 0, "", path.Substring(0, cut))
	End Function

End Module
