Imports Tellenia.Stdlw.Synchronization

''' <summary>
''' A user's membership of an account of the sync service (an organization, or the user's own
''' personal account), with the user's role in it.
''' </summary>
Friend NotInheritable Class Membership

	Private ReadOnly _user As UserAccount
	Private ReadOnly _account As Organization
	Private ReadOnly _role As SyncRole

	Public Sub New(ByVal user As UserAccount, ByVal account As Organization, ByVal role As SyncRole)
		Me._user = user
		Me._account = account
		Me._role = role
	End Sub

	''' <summary>The member.</summary>
	Public ReadOnly Property User As UserAccount
		Get
			Return Me._user
		End Get
	End Property

	''' <summary>The account the user is a member of.</summary>
	Public ReadOnly Property Account As Organization
		Get
			Return Me._account
		End Get
	End Property

	''' <summary>The same as Account.</summary>
	Public ReadOnly Property Organization As Organization
		Get
			Return Me._account
		End Get
	End Property

	''' <summary>The member's role: an administrator may make storages owned by the account.</summary>
	Public ReadOnly Property Role As SyncRole
		Get
			Return Me._role
		End Get
	End Property

	''' <summary>
	''' True when the user of the scope may make and share storages owned by the account: the
	''' membership is that user's, as an administrator.
	''' </summary>
	Public Function CanDoCollaborateStorage(ByVal scope As MembershipScope) As Boolean
		Return scope IsNot Nothing AndAlso Me._user.Id = scope.b() AndAlso Me._role = SyncRole.Admin
	End Function

End Class
