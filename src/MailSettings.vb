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

End Class
