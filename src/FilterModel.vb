''' <summary>What the filter dialog needs to know about the date conditions of a filter.</summary>
Friend NotInheritable Class FilterModel

	Private Sub New()
	End Sub

	''' <summary>True when the condition compares with a date of its own (on, before or after it), so the date matters.</summary>
	Public Shared Function IsValueRelevant(ByVal dateType As FilterDataDatetimeValue2.eDateType) As Boolean
		Select Case dateType
			Case FilterDataDatetimeValue2.eDateType.AfterOrOn, FilterDataDatetimeValue2.eDateType.BeforeOrOn, FilterDataDatetimeValue2.eDateType.EqualTo
				Return True
			Case Else
				Return False
		End Select
	End Function

End Class
