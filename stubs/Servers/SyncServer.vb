' Stands in for the cloud sync service of the program's maker: user accounts, organizations,
' storages and the access to them, and each storage's change list, kept in a folder of its own. The e-mails the service would send
' (address verification, new password, invitations, access requests) are kept in its outbox.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Servers

	''' <summary>
	''' Keeps its whole state in sync.xml in its folder. Accounts are made by "signup" and may sign
	''' in once their address is verified through the link of the verification mail ("verify").
	''' A signed-in client sends its session token with every other action. Storages belong to the
	''' user or to an organization the user administers; the owner can invite others.
	''' </summary>
	Public NotInheritable Class SyncServer
		Inherits StandInServer

		Private ReadOnly _file As String
		Private ReadOnly _state As XElement

		''' <summary>
		''' Prepares the stand-in on the port (0 takes a free one) with its state kept in the folder;
		''' Start begins answering.
		''' </summary>
		Public Sub New(ByVal port As Integer, ByVal folder As String)
			MyBase.New(port)
			Directory.CreateDirectory(folder)
			Me._file = Path.Combine(folder, "sync.xml")
			Me._state = If(File.Exists(Me._file), XElement.Load(Me._file), New XElement("sync"))
		End Sub

		''' <summary>The e-mails sent so far, oldest first: the address, the subject and the link or password they carry.</summary>
		Public ReadOnly Property Outbox As IList(Of XElement)
			Get
				SyncLock Me
					Return Me._state.Elements("mail").Select(Function(mail) New XElement(mail)).ToList()
				End SyncLock
			End Get
		End Property

		Protected Overrides Function Answer(ByVal action As String, ByVal fields As IDictionary(Of String, String)) As XElement
			Dim result As XElement
			Select Case action
				Case "signup" : result = Me.SignUp(fields)
				Case "verify" : result = Me.Verify(fields)
				Case "resend" : result = Me.Resend(fields)
				Case "reset" : result = Me.ResetPassword(fields)
				Case "signin" : result = Me.SignIn(fields)
				Case "signout" : result = Me.SignOut(fields)
				Case "me" : Return Me.Describe(Me.SessionUser(fields))
				Case "organization" : result = Me.CreateOrganization(fields)
				Case "storage" : result = Me.CreateStorage(fields)
				Case "invite" : result = Me.Invite(fields)
				Case "request-access" : result = Me.RequestAccess(fields)
				Case "push" : result = Me.Push(fields)
				Case "pull" : Return Me.Pull(fields)
				Case Else : Throw New Refusal(404, "unknown action " & action)
			End Select
			Me._state.Save(Me._file)
			Return result
		End Function

#Region " Accounts "

		Private Function SignUp(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim email As String = Required(fields, "email").ToLowerInvariant()
			If Me.FindUser(email) IsNot Nothing Then Throw New Refusal(409, "taken")
			Dim id As String = Guid.NewGuid().ToString()
			Dim code As String = Guid.NewGuid().ToString("N")
			Dim user As New XElement("account",
				New XAttribute("id", id), New XAttribute("type", "User"), New XAttribute("email", email),
				New XAttribute("firstName", If(fields.ContainsKey("firstName"), fields("firstName"), "")),
				New XAttribute("lastName", If(fields.ContainsKey("lastName"), fields("lastName"), "")),
				New XAttribute("password", Hash(Required(fields, "password"))),
				New XAttribute("verified", False), New XAttribute("code", code))
			Me._state.Add(user)
			' A user administers the personal account that owns the user's own storages.
			Me._state.Add(New XElement("membership", New XAttribute("user", id), New XAttribute("account", id), New XAttribute("role", "Admin")))
			Me.Mail(email, "verify", Me.Url & "verify?code=" & code)
			Return PublicAccount(user)
		End Function

		Private Function Verify(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim code As String = Required(fields, "code")
			Dim user As XElement = Me._state.Elements("account").FirstOrDefault(Function(account) CStr(account.Attribute("code")) = code)
			If user Is Nothing Then Throw New Refusal(404, "unknown code")
			user.SetAttributeValue("verified", True)
			user.SetAttributeValue("code", Nothing)
			Return PublicAccount(user)
		End Function

		''' <summary>Sends the verification mail again; the value tells whether an unverified account has the address.</summary>
		Private Function Resend(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim user As XElement = Me.FindUser(Required(fields, "email"))
			Dim pending As Boolean = user IsNot Nothing AndAlso Not CBool(user.Attribute("verified"))
			If pending Then Me.Mail(CStr(user.Attribute("email")), "verify", Me.Url & "verify?code=" & CStr(user.Attribute("code")))
			Return New XElement("result", New XAttribute("value", pending))
		End Function

		''' <summary>Mails a new password to the address when an account has it.</summary>
		Private Function ResetPassword(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim user As XElement = Me.FindUser(Required(fields, "email"))
			If user IsNot Nothing Then
				Dim password As String = Guid.NewGuid().ToString("N").Substring(0, 10)
				user.SetAttributeValue("password", Hash(password))
				Me.Mail(CStr(user.Attribute("email")), "password", password)
			End If
			Return New XElement("result", New XAttribute("value", user IsNot Nothing))
		End Function

		Private Function SignIn(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim user As XElement = Me.FindUser(Required(fields, "email"))
			If user Is Nothing OrElse CStr(user.Attribute("password")) <> Hash(Required(fields, "password")) Then Throw New Refusal(401, "credentials")
			If Not CBool(user.Attribute("verified")) Then Throw New Refusal(403, "unverified")
			Dim token As String = Guid.NewGuid().ToString("N")
			Me._state.Add(New XElement("session", New XAttribute("token", token), New XAttribute("user", CStr(user.Attribute("id")))))
			Return New XElement("session", New XAttribute("token", token), PublicAccount(user))
		End Function

		Private Function SignOut(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim token As String = Required(fields, "token")
			Me._state.Elements("session").Where(Function(session) CStr(session.Attribute("token")) = token).Remove()
			Return New XElement("result")
		End Function

		Private Function CreateOrganization(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim user As XElement = Me.SessionUser(fields)
			Dim id As String = Guid.NewGuid().ToString()
			Dim organization As New XElement("account", New XAttribute("id", id), New XAttribute("type", "Organization"), New XAttribute("name", Required(fields, "name")))
			Me._state.Add(organization)
			Me._state.Add(New XElement("membership", New XAttribute("user", CStr(user.Attribute("id"))), New XAttribute("account", id), New XAttribute("role", "Admin")))
			Return PublicAccount(organization)
		End Function

#End Region

#Region " Storages "

		Private Function CreateStorage(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim user As XElement = Me.SessionUser(fields)
			Dim owner As String = Required(fields, "owner")
			If Me.RoleOf(user, owner) <> "Admin" Then Throw New Refusal(403, "not an administrator of the owner")
			Dim storage As New XElement("storage", New XAttribute("id", Guid.NewGuid().ToString()), New XAttribute("name", Required(fields, "name")), New XAttribute("owner", owner))
			Me._state.Add(storage)
			Return Me.DescribeStorage(storage, user)
		End Function

		''' <summary>Grants the storage to each address that has an account and mails an invitation to the others.</summary>
		Private Function Invite(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim user As XElement = Me.SessionUser(fields)
			Dim storage As XElement = Me.FindStorage(Required(fields, "storage"))
			If Me.AccessOf(storage, user) <> "Owner" Then Throw New Refusal(403, "not the owner")
			Dim count As Integer = 0
			For Each email As String In Required(fields, "emails").Split(New Char() {","c, ";"c, " "c}, StringSplitOptions.RemoveEmptyEntries)
				Dim guest As XElement = Me.FindUser(email)
				If guest Is Nothing Then
					Me.Mail(email.ToLowerInvariant(), "invitation", CStr(storage.Attribute("name")))
				Else
					Me.SetAccess(storage, guest, "Granted")
				End If
				count += 1
			Next
			Return New XElement("result", New XAttribute("value", count))
		End Function

		''' <summary>Records the user's request for access and mails it to the storage's administrators.</summary>
		Private Function RequestAccess(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim user As XElement = Me.SessionUser(fields)
			Dim storage As XElement = Me.FindStorage(Required(fields, "storage"))
			Dim request As New XElement("accessRequest",
				New XAttribute("storage", CStr(storage.Attribute("id"))), New XAttribute("user", CStr(user.Attribute("id"))),
				New XAttribute("requestedAt", Date.UtcNow), New XAttribute("state", "Pending"))
			Me._state.Add(request)
			For Each admin As XElement In Me._state.Elements("membership").Where(Function(membership) CStr(membership.Attribute("account")) = CStr(storage.Attribute("owner")) AndAlso CStr(membership.Attribute("role")) = "Admin")
				Dim adminUser As XElement = Me.FindAccount(CStr(admin.Attribute("user")))
				If adminUser IsNot Nothing Then Me.Mail(CStr(adminUser.Attribute("email")), "access request", CStr(user.Attribute("email")))
			Next
			Return New XElement(request)
		End Function

#End Region

#Region " Change lists "

		''' <summary>
		''' Adds the changes sent to the storage's change list, each numbered with the storage's next
		''' update sequence number (USN); answers with the first and last numbers given.
		''' </summary>
		Private Function Push(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim storage As XElement = Me.OpenStorage(fields)
			Dim usn As Long = If(CType(storage.Attribute("usn"), Long?), 0L)
			Dim first As Long = usn + 1
			For Each change As XElement In XElement.Parse(Required(fields, "changes")).Elements("change")
				usn += 1
				Dim entry As New XElement(change)
				entry.SetAttributeValue("storage", CStr(storage.Attribute("id")))
				entry.SetAttributeValue("usn", usn)
				Me._state.Add(entry)
			Next
			storage.SetAttributeValue("usn", usn)
			Return New XElement("result", New XAttribute("first", first), New XAttribute("last", usn))
		End Function

		''' <summary>The changes of the storage numbered after the USN sent, in order, and the last number given.</summary>
		Private Function Pull(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim storage As XElement = Me.OpenStorage(fields)
			Dim after As Long = Long.Parse(Required(fields, "after"), Globalization.CultureInfo.InvariantCulture)
			Dim result As New XElement("changes", New XAttribute("last", If(CType(storage.Attribute("usn"), Long?), 0L)))
			For Each entry As XElement In Me._state.Elements("change").Where(Function(change) CStr(change.Attribute("storage")) = CStr(storage.Attribute("id")) AndAlso CLng(change.Attribute("usn")) > after)
				result.Add(New XElement(entry))
			Next
			Return result
		End Function

		''' <summary>The storage named in the fields, which the signed-in user owns or was granted.</summary>
		Private Function OpenStorage(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim user As XElement = Me.SessionUser(fields)
			Dim storage As XElement = Me.FindStorage(Required(fields, "storage"))
			Dim access As String = Me.AccessOf(storage, user)
			If access <> "Owner" AndAlso access <> "Granted" Then Throw New Refusal(403, "no access to the storage")
			Return storage
		End Function

#End Region

#Region " What a user sees "

		''' <summary>
		''' The user's own account, memberships (with their organizations), the storages the user can
		''' see (with owner and the user's access) and the user's latest access request.
		''' </summary>
		Private Function Describe(ByVal user As XElement) As XElement
			Dim userId As String = CStr(user.Attribute("id"))
			Dim result As New XElement("me", PublicAccount(user))
			For Each membership As XElement In Me._state.Elements("membership").Where(Function(entry) CStr(entry.Attribute("user")) = userId)
				result.Add(New XElement("membership", New XAttribute("role", CStr(membership.Attribute("role"))), PublicAccount(Me.FindAccount(CStr(membership.Attribute("account"))))))
			Next
			For Each storage As XElement In Me._state.Elements("storage")
				If Me.AccessOf(storage, user) <> "None" Then result.Add(Me.DescribeStorage(storage, user))
			Next
			Dim request As XElement = Me._state.Elements("accessRequest").LastOrDefault(Function(entry) CStr(entry.Attribute("user")) = userId)
			If request IsNot Nothing Then result.Add(New XElement(request))
			Return result
		End Function

		Private Function DescribeStorage(ByVal storage As XElement, ByVal user As XElement) As XElement
			Return New XElement("storage",
				New XAttribute("id", CStr(storage.Attribute("id"))), New XAttribute("name", CStr(storage.Attribute("name"))),
				New XAttribute("access", Me.AccessOf(storage, user)),
				PublicAccount(Me.FindAccount(CStr(storage.Attribute("owner")))))
		End Function

		''' <summary>
		''' Owner for an administrator of the owning account; Granted or Revoked as the owner set it,
		''' Granted for other members of the owning organization; None otherwise.
		''' </summary>
		Private Function AccessOf(ByVal storage As XElement, ByVal user As XElement) As String
			Dim role As String = Me.RoleOf(user, CStr(storage.Attribute("owner")))
			If role = "Admin" Then Return "Owner"
			Dim access As XElement = Me.FindAccess(storage, user)
			If access IsNot Nothing Then Return CStr(access.Attribute("state"))
			Return If(role Is Nothing, "None", "Granted")
		End Function

		Private Sub SetAccess(ByVal storage As XElement, ByVal user As XElement, ByVal state As String)
			Dim access As XElement = Me.FindAccess(storage, user)
			If access Is Nothing Then
				Me._state.Add(New XElement("access", New XAttribute("storage", CStr(storage.Attribute("id"))), New XAttribute("user", CStr(user.Attribute("id"))), New XAttribute("state", state)))
			Else
				access.SetAttributeValue("state", state)
			End If
		End Sub

#End Region

#Region " Look-ups "

		Private Function SessionUser(ByVal fields As IDictionary(Of String, String)) As XElement
			Dim token As String = Required(fields, "token")
			Dim session As XElement = Me._state.Elements("session").FirstOrDefault(Function(entry) CStr(entry.Attribute("token")) = token)
			If session Is Nothing Then Throw New Refusal(401, "signed out")
			Return Me.FindAccount(CStr(session.Attribute("user")))
		End Function

		Private Function FindUser(ByVal email As String) As XElement
			Dim address As String = email.Trim().ToLowerInvariant()
			Return Me._state.Elements("account").FirstOrDefault(Function(account) CStr(account.Attribute("email")) = address)
		End Function

		Private Function FindAccount(ByVal id As String) As XElement
			Return Me._state.Elements("account").FirstOrDefault(Function(account) CStr(account.Attribute("id")) = id)
		End Function

		Private Function FindStorage(ByVal id As String) As XElement
			Dim storage As XElement = Me._state.Elements("storage").FirstOrDefault(Function(entry) CStr(entry.Attribute("id")) = id)
			If storage Is Nothing Then Throw New Refusal(404, "unknown storage")
			Return storage
		End Function

		Private Function FindAccess(ByVal storage As XElement, ByVal user As XElement) As XElement
			Return Me._state.Elements("access").FirstOrDefault(Function(entry) CStr(entry.Attribute("storage")) = CStr(storage.Attribute("id")) AndAlso CStr(entry.Attribute("user")) = CStr(user.Attribute("id")))
		End Function

		''' <summary>The user's role in the account, or Nothing when the user is no member of it.</summary>
		Private Function RoleOf(ByVal user As XElement, ByVal accountId As String) As String
			Dim membership As XElement = Me._state.Elements("membership").FirstOrDefault(Function(entry) CStr(entry.Attribute("user")) = CStr(user.Attribute("id")) AndAlso CStr(entry.Attribute("account")) = accountId)
			Return If(membership Is Nothing, Nothing, CStr(membership.Attribute("role")))
		End Function

#End Region

		Private Sub Mail(ByVal address As String, ByVal subject As String, ByVal content As String)
			Me._state.Add(New XElement("mail", New XAttribute("to", address), New XAttribute("subject", subject), New XAttribute("content", content), New XAttribute("sentAt", Date.UtcNow)))
		End Sub

		''' <summary>The account as clients see it: without password and verification code.</summary>
		Private Shared Function PublicAccount(ByVal account As XElement) As XElement
			Dim copy As New XElement(account)
			copy.SetAttributeValue("password", Nothing)
			copy.SetAttributeValue("code", Nothing)
			Return copy
		End Function

		Private Shared Function Hash(ByVal password As String) As String
			Using sha As SHA256 = SHA256.Create()
				Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(password)))
			End Using
		End Function

	End Class

End Namespace
