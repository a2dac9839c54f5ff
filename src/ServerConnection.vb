Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Reaches the servers the program talks to: the license server, the update server and the sync
''' service (and offers the outgoing mail server, MailServer). The update server's and the sync
''' service's address is a setting (Servers.Update, Servers.Sync); the license server is always
''' the license stand-in, which no setting replaces. The program's maker runs no server for this
''' program, so where a setting holds no address the stand-in of stubs/Servers is started on a
''' free port of this machine for the rest of the run, keeping its data under the settings
''' folder, and its address is used; nothing is written back.
''' </summary>
Friend NotInheritable Class ServerConnection

	Private Shared ReadOnly _standIns As New Dictionary(Of String, Servers.StandInServer)(StringComparer.Ordinal)

	Private Sub New()
	End Sub

	''' <summary>The address of the license server: the license stand-in, on this machine.</summary>
	Public Shared ReadOnly Property LicenseServer As String
		Get
			Return StartedStandIn("Servers.License", Function(folder) New Servers.LicenseServer(0))
		End Get
	End Property

	''' <summary>The address of the update server.</summary>
	Public Shared ReadOnly Property UpdateServer As String
		Get
			Return Address("Servers.Update", Function(folder) New Servers.UpdateServer(0, folder))
		End Get
	End Property

	''' <summary>The address of the sync service.</summary>
	Public Shared ReadOnly Property SyncServer As String
		Get
			Return Address("Servers.Sync", Function(folder) New Servers.SyncServer(0, folder))
		End Get
	End Property

	Private Shared _mailStandIn As Servers.SmtpServer

	''' <summary>
	''' The outgoing mail (SMTP) server offered when the e-mail account is set up: the setting
	''' Servers.Mail (host:port), or where it holds none the SMTP stand-in of stubs/Servers, started
	''' on this machine for the rest of the run with the messages it takes kept under the settings
	''' folder (Servers/Mail).
	''' </summary>
	Public Shared ReadOnly Property MailServer As Uri
		Get
			Dim configured As String = AppContext.Settings.Store.GetValue(Of String)("Servers.Mail", False)
			If Not TextHelper.a(configured) Then Return New Uri("smtp://" & configured.Trim())
			SyncLock _standIns
				If _mailStandIn Is Nothing Then
					_mailStandIn = New Servers.SmtpServer(0, Path.Combine(SettingsStore.Folder, "Servers", "Mail"))
					_mailStandIn.Start()
				End If
				Return New Uri("smtp://" & _mailStandIn.Host & ":" & _mailStandIn.Port.ToString(Globalization.CultureInfo.InvariantCulture))
			End SyncLock
		End Get
	End Property

	Private Shared Function Address(ByVal key As String, ByVal makeStandIn As Func(Of String, Servers.StandInServer)) As String
		Dim configured As String = AppContext.Settings.Store.GetValue(Of String)(key, False)
		If Not TextHelper.a(configured) Then Return If(configured.EndsWith("/"), configured, configured & "/")
		Return StartedStandIn(key, makeStandIn)
	End Function

	''' <summary>The address of the stand-in for the key, started on first use for the rest of the run.</summary>
	Private Shared Function StartedStandIn(ByVal key As String, ByVal makeStandIn As Func(Of String, Servers.StandInServer)) As String
		SyncLock _standIns
			Dim standIn As Servers.StandInServer = Nothing
			If Not _standIns.TryGetValue(key, standIn) Then
				standIn = makeStandIn(Path.Combine(SettingsStore.Folder, "Servers", key.Substring(key.IndexOf("."c) + 1)))
				standIn.Start()
				_standIns(key) = standIn
			End If
			Return standIn.Url
		End SyncLock
	End Function

	''' <summary>
	''' Posts the action with its fields to the server and returns the answer document. A refused
	''' request throws ServerRefusedException with the server's reason; a server that cannot be
	''' reached throws WebException.
	''' </summary>
	Public Shared Function Send(ByVal serverUrl As String, ByVal action As String, ByVal fields As IDictionary(Of String, String)) As XElement
		Dim form As New NameValueCollection()
		If fields IsNot Nothing Then
			For Each field As KeyValuePair(Of String, String) In fields
				form.Add(field.Key, If(field.Value, ""))
			Next
		End If

		Using client As New WebClient()
			client.Proxy = Nothing
			Try
				Dim answer As Byte() = client.UploadValues(New Uri(New Uri(serverUrl), action), "POST", form)
				Return XElement.Parse(Encoding.UTF8.GetString(answer))
			Catch ex As WebException When TypeOf ex.Response Is HttpWebResponse
				Dim response As HttpWebResponse = CType(ex.Response, HttpWebResponse)
				Dim reason As String = response.StatusDescription
				Try
					Using reader As New StreamReader(response.GetResponseStream(), Encoding.UTF8)
						reason = CStr(XElement.Parse(reader.ReadToEnd()).Attribute("reason"))
					End Using
				Catch parseError As Exception
					' An answer that is no error document keeps the status text as the reason.
				End Try
				Throw New ServerRefusedException(CInt(response.StatusCode), reason, ex)
			End Try
		End Using
	End Function

	''' <summary>Makes the field list of a request: name, value, name, value, ...</summary>
	Public Shared Function Fields(ByVal ParamArray namesAndValues As String()) As IDictionary(Of String, String)
		Dim result As New Dictionary(Of String, String)(StringComparer.Ordinal)
		For index As Integer = 0 To namesAndValues.Length - 2 Step 2
			result(namesAndValues(index)) = namesAndValues(index + 1)
		Next
		Return result
	End Function

End Class
