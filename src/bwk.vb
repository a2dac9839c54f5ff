''' <summary>
''' Writes elapsed time as text.
''' </summary>
Friend Module bwk

	''' <summary>Returns the time span as h:mm:ss (m:ss under an hour); with tenths, a tenth of a second follows.</summary>
	Public Function a(ByVal elapsed As TimeSpan, ByVal tenths As Boolean) As String
		Dim text As String
		If elapsed.TotalHours >= 1 Then
			text = String.Format("{0}:{1:00}:{2:00}", Math.Floor(elapsed.TotalHours), elapsed.Minutes, elapsed.Seconds)
		Else
			text = String.Format("{0}:{1:00}", elapsed.Minutes, elapsed.Seconds)
		End If
		If tenths Then text &= "." & (elapsed.Milliseconds \ 100).ToString()
		Return text
	End Function

End Module
