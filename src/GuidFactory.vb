''' <summary>
''' Makes the Guid keys of new rows.
''' </summary>
Friend NotInheritable Class GuidFactory

	Private Sub New()
	End Sub

	''' <summary>A new, random Guid.</summary>
	Public Shared Function NewGuid() As Guid
		Return Guid.NewGuid()
	End Function

	''' <summary>A new, random Guid.</summary>
	Public Shared Function g() As Guid
		Return NewGuid()
	End Function

End Class
