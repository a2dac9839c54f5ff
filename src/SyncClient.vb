Imports System.Net

''' <summary>
''' The program's side of the sync service (ServerConnection.SyncServer): the user's account, the
''' signed-in user, the user's storages and their change lists (push, pull). The session token of
''' the signed-in user is kept in the setting Sync.Token, so the user stays signed in from one
''' start to the next until LogOut.
''' Reached as AppContext3.Instance.Sync.
''' </summary>
Friend NotInheritable Class SyncClient

	Private Const TokenKey As String = "Sync.Token"

	Private ReadOnly _lock As New Object()
	Private ReadOnly _queries As New SyncQueries()
	Private _user As UserAccount
	Private _userRead As Boolean

#Region " The signed-in user "

	''' <summary>
	''' The signed-in user; Nothing while no user is signed in, or when the service no longer
	''' knows the session.
	''' </summary>
	Public ReadOnly Property User As UserAccount
		Get
			SyncLock Me._lock
				If Not Me._userRead Then
					Dim known As XElement = Me.Describe()
					Me._user = If(known Is Nothing, Nothing, CType(Organization.FromDocument(known.Element("account")), UserAccount))
					Me._userRead = True
				End If
				Return Me._user
			End SyncLock
		End Get
	End Property

	''' <summary>
	''' Asks the service what it knows of the signed-in user (the "me" document: account,
	''' memberships, storages, latest access request); Nothing while no user is signed in. A
	''' session the service no longer knows is forgotten.
	''' </summary>
	Friend Function Describe() As XElement
		Dim token As String = Me.Token
		If token.Length = 0 Then Return Nothing
		Try
			Return ServerConnection.Send(ServerConnection.SyncServer, "me", ServerConnection.Fields("token", token))
		Catch ex As ServerRefusedException When ex.Status = 401
			Me.ForgetSession()
			Return Nothing
		Catch ex As WebException
			Logger.Warn("The sync service cannot be reached", ex)
			Return Nothing
		End Try
	End Function

	Private ReadOnly Property Token As String
		Get
			Return If(AppContext.Settings.Store.GetValue(Of String)(TokenKey, False), "")
		End Get
	End Property

	Private Sub ForgetSession()
		SyncLock Me._lock
			AppContext.Settings.Store.SetValue(Of String)(TokenKey, "", False)
			Me._user = Nothing
			Me._userRead = True
		End SyncLock
	End Sub

	''' <summary>The questions the service answers about accounts.</summary>
	Public ReadOnly Property QueryFactory As SyncQueries
		Get
			Return Me._queries
		End Get
	End Property

#End Region

#Region " Account "

	''' <summary>
	''' Makes an account for the address; the service mails a link that verifies the address, and
	''' the user may sign in once it is verified. A taken address throws ServerRefusedException
	''' (409).
	''' </summary>
	Public Function SignUp(ByVal email As String, ByVal firstName As String, ByVal lastName As String, ByVal password As String) As UserAccount
		Dim answer As XElement = ServerConnection.Send(ServerConnection.SyncServer, "signup",
			ServerConnection.Fields("email", email, "firstName", firstName, "lastName", lastName, "password", password))
		Return CType(Organization.FromDocument(answer), UserAccount)
	End Function

	''' <summary>
	''' Signs the user in and keeps the session. Wrong credentials (401) and an unverified address
	''' (403) throw ServerRefusedException.
	''' </summary>
	Public Function SignIn(ByVal email As String, ByVal password As String) As UserAccount
		' The earlier session, if any, is ended at the service first, so none is left behind.
		Me.LogOut()
		Dim answer As XElement = ServerConnection.Send(ServerConnection.SyncServer, "signin", ServerConnection.Fields("email", email, "password", password))
		SyncLock Me._lock
			AppContext.Settings.Store.SetValue(Of String)(TokenKey, CStr(answer.Attribute("token")), False)
			Me._user = CType(Organization.FromDocument(answer.Element("account")), UserAccount)
			Me._userRead = True
			Return Me._user
		End SyncLock
	End Function

	''' <summary>Ends the session of the signed-in user.</summary>
	Public Sub LogOut()
		Dim token As String = Me.Token
		If token.Length > 0 Then
			Try
				ServerConnection.Send(ServerConnection.SyncServer, "signout", ServerConnection.Fields("token", token))
			Catch ex As WebException
				Logger.Warn("The sync service cannot be reached; the session is forgotten here only", ex)
			End Try
		End If
		Me.ForgetSession()
	End Sub

	''' <summary>Asks the service to mail a new password to the address, when an account has it.</summary>
	Public Sub a(ByVal email As String)
		ServerConnection.Send(ServerConnection.SyncServer, "reset", ServerConnection.Fields("email", TextHelper.Sanitize(email)))
	End Sub

#End Region

#Region " Storages "

	''' <summary>Makes an organization with the signed-in user as its administrator.</summary>
	Public Function CreateOrganization(ByVal name As String) As Organization
		Return Organization.FromDocument(Me.SendSigned("organization", "name", name))
	End Function

	''' <summary>
	''' Makes a storage owned by the account: the user's own, or an organization the user
	''' administers (Nothing means the user's own).
	''' </summary>
	Public Function CreateStorage(ByVal name As String, ByVal owner As Organization) As Storage
		Dim ownerId As Guid = If(owner Is Nothing, Me.User.Id, owner.Id)
		Return Storage.FromDocument(Me.SendSigned("storage", "name", name, "owner", ownerId.ToString()), Me.User.Id)
	End Function

	''' <summary>
	''' Gives the addresses access to the storage the signed-in user owns: accounts get it at once,
	''' other addresses are mailed an invitation. Returns how many addresses were invited.
	''' </summary>
	Public Function Invite(ByVal storage As Storage, ByVal emails As IEnumerable(Of String)) As Integer
		Dim answer As XElement = Me.SendSigned("invite", "storage", storage.Id.ToString(), "emails", String.Join(",", emails))
		Return CInt(answer.Attribute("value"))
	End Function

	''' <summary>Asks the owner of the storage for access to it.</summary>
	Public Sub RequestAccess(ByVal storage As Storage)
		Me.SendSigned("request-access", "storage", storage.Id.ToString())
	End Sub

	''' <summary>
	''' Adds the entries (a changes document) to the storage's change list; the service numbers
	''' each with the storage's next USN and answers with the first and last numbers given.
	''' </summary>
	Public Function Push(ByVal storage As Guid, ByVal changes As XElement) As XElement
		Return Me.SendSigned("push", "storage", storage.ToString(), "changes", changes.ToString(SaveOptions.DisableFormatting))
	End Function

	''' <summary>
	''' The entries of the storage's change list numbered after the USN, in order, and the last
	''' number the storage has given (attribute last).
	''' </summary>
	Public Function Pull(ByVal storage As Guid, ByVal afterUsn As Long) As XElement
		Return Me.SendSigned("pull", "storage", storage.ToString(), "after", afterUsn.ToString(Globalization.CultureInfo.InvariantCulture))
	End Function

	Private Function SendSigned(ByVal action As String, ByVal ParamArray namesAndValues As String()) As XElement
		Dim fields As IDictionary(Of String, String) = ServerConnection.Fields(namesAndValues)
		fields("token") = Me.Token
		Try
			Return ServerConnection.Send(ServerConnection.SyncServer, action, fields)
		Catch ex As ServerRefusedException When ex.Status = 401
			Me.ForgetSession()
			Throw
		End Try
	End Function

#End Region

End Class

''' <summary>The questions the sync service answers (SyncClient.QueryFactory).</summary>
Friend NotInheritable Class SyncQueries

	Private ReadOnly _users As SyncUserQueries

	Friend Sub New()
		Me._users = New SyncUserQueries()
	End Sub

	''' <summary>The questions about user accounts.</summary>
	Public ReadOnly Property Users As SyncUserQueries
		Get
			Return Me._users
		End Get
	End Property

End Class

''' <summary>The questions the sync service answers about user accounts.</summary>
Friend NotInheritable Class SyncUserQueries

	''' <summary>
	''' Asks the service to send the verification mail to the address again. The answer, True when
	''' an account with the address still waits for verification, comes from the returned query,
	''' which asks when it is started.
	''' </summary>
	Public Function g(ByVal email As String) As QueryTask(Of Boolean)
		Dim server As String = ServerConnection.SyncServer
		Dim fields As IDictionary(Of String, String) = ServerConnection.Fields("email", TextHelper.Sanitize(email))
		Return New QueryTask(Of Boolean)(Function() CBool(ServerConnection.Send(server, "resend", fields).Attribute("value")))
	End Function

End Class
