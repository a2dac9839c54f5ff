''' <summary>
''' A user of the sync service. The user's personal account has the user's id, so it owns the
''' user's own storages.
''' </summary>
Friend NotInheritable Class UserAccount
	Inherits Organization

	Private ReadOnly _email As String

	Friend Sub New(ByVal id As Guid, ByVal email As String, ByVal firstName As String, ByVal lastName As String)
		MyBase.New(id, (If(firstName, "") & " " & If(lastName, "")).Trim(), Tellenia.Stdlw.Synchronization.SyncAccountType.User)
		Me._email = If(email, "")
	End Sub

	''' <summary>The user's e-mail address, with which the user signs in.</summary>
	Public ReadOnly Property Email As String
		Get
			Return Me._email
		End Get
	End Property

	''' <summary>The user's full name; "" when the user gave none, or for Nothing.</summary>
	Public Shared Function a(ByVal user As UserAccount) As String
		If user Is Nothing Then Return ""
		Return user.NameWrapper
	End Function

	''' <summary>The scope of what this user may do with memberships and storages.</summary>
	Public Function e() As MembershipScope
		Return New MembershipScope(Me.Id)
	End Function

End Class
