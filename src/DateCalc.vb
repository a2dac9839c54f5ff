Imports System.Globalization

''' <summary>
''' Date arithmetic and date texts shared by the date helpers and the SQL formatter.
''' </summary>
Friend NotInheritable Class DateCalc

	''' <summary>Returns the first date after the given one that falls on the given day of the week.</summary>
	Public Shared Function GetNextWeekdayFromDate(ByVal start As Date, ByVal day As DayOfWeek) As Date
		Dim ahead As Integer = (CInt(day) - CInt(start.DayOfWeek) + 7) Mod 7
		If ahead = 0 Then ahead = 7
		Return start.AddDays(ahead)
	End Function

	''' <summary>Returns the date and time as ISO 8601 text, as the database stores it.</summary>
	Public Shared Function ToISO8601String(ByVal value As Date) As String
		Return value.ToString("yyyy-MM-ddTHH:mm:ss.fff", CultureInfo.InvariantCulture)
	End Function

	''' <summary>Returns the first day of the month of the given date, at midnight.</summary>
	Public Shared Function i(ByVal value As Date) As Date
		Return New Date(value.Year, value.Month, 1)
	End Function

	''' <summary>Returns the short date text of the given date in the user's culture.</summary>
	Public Shared Function m(ByVal value As Date) As String
		Return value.ToString("d", CultureInfo.CurrentCulture)
	End Function

	''' <summary>Returns the long date text of the given date in the user's culture.</summary>
	Public Shared Function n(ByVal value As Date) As String
		Return value.ToString("D", CultureInfo.CurrentCulture)
	End Function

End Class

''' <summary>
''' Date formats of the user's culture.
''' </summary>
Friend Module DateFormats

	''' <summary>Returns the format of a short date followed by a short time.</summary>
	Public Function a() As String
		Dim info As DateTimeFormatInfo = CultureInfo.CurrentCulture.DateTimeFormat
		Return info.ShortDatePattern & " " & info.ShortTimePattern
	End Function

End Module
