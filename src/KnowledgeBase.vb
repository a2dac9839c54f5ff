Imports Tellenia.Stdlw.Synchronization

''' <summary>
''' What the sync service knows of the signed-in user, read when it is made: the user's
''' memberships, the storages the user can see, and the user's latest access request. Empty while
''' no user is signed in.
''' </summary>
Friend NotInheritable Class KnowledgeBase

	Private ReadOnly _storages As New Dictionary(Of Guid, Storage)
	Private ReadOnly _memberships As New List(Of Membership)
	Private ReadOnly _lastAccessRequest As AccessRequest

	Public Sub New()
		Dim known As XElement = AppContext3.Instance.Sync.Describe()
		If known Is Nothing Then Return

		Dim user As UserAccount = CType(Organization.FromDocument(known.Element("account")), UserAccount)
		For Each membership As XElement In known.Elements("membership")
			Dim role As SyncRole = SyncRole.User
			[Enum].TryParse(CStr(membership.Attribute("role")), role)
			Me._memberships.Add(New Membership(user, Organization.FromDocument(membership.Element("account")), role))
		Next
		For Each element As XElement In known.Elements("storage")
			Dim storage As Storage = Storage.FromDocument(element, user.Id)
			Me._storages(storage.Id) = storage
		Next
		Dim request As XElement = known.Element("accessRequest")
		If request IsNot Nothing Then Me._lastAccessRequest = AccessRequest.FromDocument(request)
	End Sub

	''' <summary>The storages the user can see, by id.</summary>
	Public ReadOnly Property Storages As Dictionary(Of Guid, Storage)
		Get
			Return Me._storages
		End Get
	End Property

	''' <summary>The user's memberships: the personal account and the organizations.</summary>
	Public ReadOnly Property Memberships As List(Of Membership)
		Get
			Return Me._memberships
		End Get
	End Property

	''' <summary>The user's latest request for access to a storage; Nothing when the user made none.</summary>
	Public ReadOnly Property LastAccessRequest As AccessRequest
		Get
			Return Me._lastAccessRequest
		End Get
	End Property

End Class
