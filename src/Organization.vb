''' <summary>
''' An account of the sync service that can own storages: an organization, or a user
''' (UserAccount), whose personal account owns the user's own storages.
''' </summary>
Friend Class Organization

	Private ReadOnly _id As Guid
	Private ReadOnly _name As String
	Private ReadOnly _type As Tellenia.Stdlw.Synchronization.SyncAccountType

	Protected Sub New(ByVal id As Guid, ByVal name As String, ByVal type As Tellenia.Stdlw.Synchronization.SyncAccountType)
		Me._id = id
		Me._name = If(name, "")
		Me._type = type
	End Sub

	''' <summary>
	''' Reads an account element of the sync service (id, type, and name for an organization or
	''' email, firstName and lastName for a user).
	''' </summary>
	Friend Shared Function FromDocument(ByVal account As XElement) As Organization
		Dim id As Guid = Guid.Parse(CStr(account.Attribute("id")))
		If CStr(account.Attribute("type")) = "User" Then
			Return New UserAccount(id, CStr(account.Attribute("email")), CStr(account.Attribute("firstName")), CStr(account.Attribute("lastName")))
		End If
		Return New Organization(id, CStr(account.Attribute("name")), Tellenia.Stdlw.Synchronization.SyncAccountType.Organization)
	End Function

	''' <summary>The account's id at the sync service.</summary>
	Public ReadOnly Property Id As Guid
		Get
			Return Me._id
		End Get
	End Property

	''' <summary>The account's name: an organization's name, a user's full name.</summary>
	Public ReadOnly Property NameWrapper As String
		Get
			Return Me._name
		End Get
	End Property

	''' <summary>How the account keeps storages (0 a user's personal account, 1 an organization); also the index of its image.</summary>
	Public ReadOnly Property StorageStrategyId As Integer
		Get
			Return CInt(Me._type)
		End Get
	End Property

	''' <summary>
	''' The name of the account to show; "" for Nothing. With withEmail a user's address follows
	''' the name in angle brackets.
	''' </summary>
	Public Shared Function GetDisplayName(ByVal account As Organization, ByVal withEmail As Boolean) As String
		If account Is Nothing Then Return ""
		Dim user As UserAccount = TryCast(account, UserAccount)
		If withEmail AndAlso user IsNot Nothing Then Return (account.NameWrapper & " <" & user.Email & ">").Trim()
		Return account.NameWrapper
	End Function

	''' <summary>The name of the account to show, without an address; "" for Nothing.</summary>
	Public Shared Function b(ByVal account As Organization) As String
		Return GetDisplayName(account, False)
	End Function

End Class
