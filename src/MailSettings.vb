''' <summary>
''' The e-mail account the program sends mail with. Reached as AppContext.Settings.o.
''' </summary>
Friend Class MailSettings

	Private ReadOnly _sender As New MailSender()
	Private ReadOnly _server As New MailServer()

	''' <summary>Who the mail is from.</summary>
	Public ReadOnly Property am As MailSender
		Get
			Return Me._sender
		End Get
	End Property

	''' <summary>The server the mail is sent through.</summary>
	Public ReadOnly Property an As MailServer
		Get
			Return Me._server
		End Get
	End Property

End Class

''' <summary>
''' Who the program's mail is from.
''' </summary>
Friend Class MailSender
	Inherits SettingsBase2

	''' <summary>The sender's address; empty until set.</summary>
	Public Property EmailAddress As String
		Get
			Return Me.ReadValue(Of String)("Mail.Sender.EmailAddress", String.Empty)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Mail.Sender.EmailAddress", value)
		End Set
	End Property

	''' <summary>The name the mail shows as its sender; empty until set.</summary>
	Public Property DisplayName As String
		Get
			Return Me.ReadValue(Of String)("Mail.Sender.DisplayName", String.Empty)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Mail.Sender.DisplayName", value)
		End Set
	End Property

End Class

''' <summary>
''' The server the program's mail is sent through.
''' </summary>
Friend Class MailServer
	Inherits SettingsBase2

	''' <summary>The server's host name; empty while no account is set up.</summary>
	Public Property Server As String
		Get
			Return Me.ReadValue(Of String)("Mail.Server.Server", String.Empty)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Mail.Server.Server", value)
		End Set
	End Property

	''' <summary>The server's SMTP port; 25 until set.</summary>
	Public Property Port As Integer
		Get
			Return Me.ReadValue(Of Integer)("Mail.Server.Port", 25)
		End Get
		Set(ByVal value As Integer)
			Me.WriteValue(Of Integer)("Mail.Server.Port", value)
		End Set
	End Property

	''' <summary>Whether the connection to the server is encrypted (SSL/TLS).</summary>
	Public Property EnableSsl As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Mail.Server.EnableSsl", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Mail.Server.EnableSsl", value)
		End Set
	End Property

	''' <summary>Whether the server asks for a user name and password.</summary>
	Public Property RequiresAuthentication As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Mail.Server.RequiresAuthentication", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Mail.Server.RequiresAuthentication", value)
		End Set
	End Property

	''' <summary>The account name the server knows the user by.</summary>
	Public Property UserName As String
		Get
			Return Me.ReadValue(Of String)("Mail.Server.UserName", String.Empty)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Mail.Server.UserName", value)
		End Set
	End Property

	''' <summary>The account's password, kept encoded in the settings file and read back as typed.</summary>
	Public Property Password As String
		Get
			Return HtmlUtil.Decode(Me.ReadValue(Of String)("Mail.Server.Password", String.Empty))
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Mail.Server.Password", HtmlUtil.SimplyEncodeString(value))
		End Set
	End Property

End Class
