Imports Tellenia.Utils

''' <summary>
''' Writes an amount of time in units from MaximumUnit down to MinimumUnit: h splits a time span
''' into those units (whole days, hours, minutes, seconds; what is below MinimumUnit is dropped)
''' and f writes the parts, for example "1 d 2 h 30 min".
''' </summary>
Friend NotInheritable Class bwi

	Public Sub New()
	End Sub

	''' <summary>The smallest unit written; Minute until set.</summary>
	Public Property MinimumUnit As TimeSpanUnit = TimeSpanUnit.Minute

	''' <summary>The largest unit written; larger amounts are counted in it. Day until set.</summary>
	Public Property MaximumUnit As TimeSpanUnit = TimeSpanUnit.Day

	''' <summary>The span in whole units, largest first; units with nothing in them are left out.</summary>
	Public Function h(ByVal span As TimeSpan) As IList(Of KeyValuePair(Of TimeSpanUnit, Long))
		Dim parts As New List(Of KeyValuePair(Of TimeSpanUnit, Long))()
		Dim remaining As Long = Math.Abs(span.Ticks)
		For unit As Integer = CInt(Me.MaximumUnit) To CInt(Me.MinimumUnit) Step -1
			Dim unitTicks As Long = TicksOf(CType(unit, TimeSpanUnit))
			Dim count As Long = remaining \ unitTicks
			remaining -= count * unitTicks
			If count > 0 Then parts.Add(New KeyValuePair(Of TimeSpanUnit, Long)(CType(unit, TimeSpanUnit), count))
		Next
		Return parts
	End Function

	''' <summary>The parts written one after the other; "0" followed by the smallest unit when there are none.</summary>
	Public Function f(ByVal parts As IList(Of KeyValuePair(Of TimeSpanUnit, Long))) As String
		If parts Is Nothing OrElse parts.Count = 0 Then Return "0 " & UnitText(Me.MinimumUnit)
		Return String.Join(" ", parts.Select(Function(part) part.Value.ToString(Globalization.CultureInfo.CurrentCulture) & " " & UnitText(part.Key)))
	End Function

	Private Shared Function TicksOf(ByVal unit As TimeSpanUnit) As Long
		Select Case unit
			Case TimeSpanUnit.Day : Return TimeSpan.TicksPerDay
			Case TimeSpanUnit.Hour : Return TimeSpan.TicksPerHour
			Case TimeSpanUnit.Minute : Return TimeSpan.TicksPerMinute
			Case Else : Return TimeSpan.TicksPerSecond
		End Select
	End Function

	Private Shared Function UnitText(ByVal unit As TimeSpanUnit) As String
		Select Case unit
			Case TimeSpanUnit.Day : Return "d"
			Case TimeSpanUnit.Hour : Return "h"
			Case TimeSpanUnit.Minute : Return "min"
			Case Else : Return "s"
		End Select
	End Function

End Class
