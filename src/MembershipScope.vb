''' <summary>
''' The user a membership question is asked for (UserAccount.e).
''' </summary>
Friend NotInheritable Class MembershipScope

	Private ReadOnly _userId As Guid

	Public Sub New(ByVal userId As Guid)
		Me._userId = userId
	End Sub

	''' <summary>The id of the user.</summary>
	Public Function b() As Guid
		Return Me._userId
	End Function

End Class
