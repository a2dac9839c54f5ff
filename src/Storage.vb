Imports Tellenia.Stdlw.Synchronization

''' <summary>
''' A storage of the sync service, a database kept there, as the signed-in user sees it: its
''' owner and the user's access to it.
''' </summary>
Friend NotInheritable Class Storage

	Private ReadOnly _id As Guid
	Private ReadOnly _name As String
	Private ReadOnly _owner As Organization
	Private ReadOnly _access As SyncAccessStateKind
	Private ReadOnly _userId As Guid

	Public Sub New(ByVal id As Guid, ByVal name As String, ByVal owner As Organization, ByVal access As SyncAccessStateKind, ByVal userId As Guid)
		Me._id = id
		Me._name = If(name, "")
		Me._owner = owner
		Me._access = access
		Me._userId = userId
	End Sub

	''' <summary>
	''' Reads a storage element of the sync service (id, name, the user's access, and the owner's
	''' account element) as the user with the id sees it.
	''' </summary>
	Friend Shared Function FromDocument(ByVal storage As XElement, ByVal userId As Guid) As Storage
		Dim access As SyncAccessStateKind = SyncAccessStateKind.None
		[Enum].TryParse(CStr(storage.Attribute("access")), access)
		Dim owner As XElement = storage.Element("account")
		Return New Storage(Guid.Parse(CStr(storage.Attribute("id"))), CStr(storage.Attribute("name")),
						   If(owner Is Nothing, Nothing, Organization.FromDocument(owner)), access, userId)
	End Function

	''' <summary>The storage's id at the sync service.</summary>
	Public ReadOnly Property Id As Guid
		Get
			Return Me._id
		End Get
	End Property

	''' <summary>The storage's name.</summary>
	Public ReadOnly Property Name As String
		Get
			Return Me._name
		End Get
	End Property

	''' <summary>The name the storages are sorted by.</summary>
	Public ReadOnly Property SortName As String
		Get
			Return Me._name
		End Get
	End Property

	''' <summary>The account that owns the storage.</summary>
	Public ReadOnly Property Owner As Organization
		Get
			Return Me._owner
		End Get
	End Property

	''' <summary>True when the storage belongs to the user's personal account.</summary>
	Public ReadOnly Property OwnedByCurrentUser As Boolean
		Get
			Return Me._owner IsNot Nothing AndAlso Me._owner.Id = Me._userId
		End Get
	End Property

	''' <summary>True while the user may open the storage: as its owner or with access granted.</summary>
	Public ReadOnly Property IsAccessible As Boolean
		Get
			Return Me._access = SyncAccessStateKind.Owner OrElse Me._access = SyncAccessStateKind.Granted
		End Get
	End Property

	''' <summary>The same as IsAccessible.</summary>
	Public ReadOnly Property Unlocked As Boolean
		Get
			Return Me.IsAccessible
		End Get
	End Property

	''' <summary>The index of the storage's image: 0 the user's own, 1 another account's that the user may open, 2 locked.</summary>
	Public ReadOnly Property ImageIndex As Integer
		Get
			If Me.OwnedByCurrentUser Then Return 0
			Return If(Me.IsAccessible, 1, 2)
		End Get
	End Property

End Class
