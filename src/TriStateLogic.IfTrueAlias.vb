Partial Friend Module TriStateLogic

	''' <summary>The rows where the condition is True; the same as IfTrue.</summary>
	Public Function a(Of T)(ByVal tlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))) As IConditionResult(Of T)
		Return IfTrue(Of T)(tlo)
	End Function

End Module
