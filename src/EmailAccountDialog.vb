''' <summary>
''' The e-mail account the program sends tasks with: the sender's name and address, and the
''' outgoing (SMTP) server with its port, encryption and log-in. It shows the account kept in the
''' settings (AppContext.Settings.o); OK keeps what was typed there and closes, but only with a
''' well-formed address and a server name, otherwise the field in error is marked and the dialog
''' stays open. PromptEmailSetup opens it when no server is set up.
''' </summary>
Friend Class EmailAccountDialog
	Inherits Form

	''' <summary>The group of the sender's name and address; callers may retitle it.</summary>
	Friend WithEvents gpFromNameAndEmail As GroupBox
	Friend WithEvents gpServer As GroupBox
	Friend WithEvents txtDisplayName As TextBox
	Friend WithEvents txtEmailAddress As TextBox
	Friend WithEvents txtServer As TextBox
	Friend WithEvents nudPort As NumericUpDown
	Friend WithEvents chkEnableSsl As CheckBox
	Friend WithEvents chkRequiresAuthentication As CheckBox
	Friend WithEvents txtUserName As TextBox
	Friend WithEvents txtPassword As TextBox
	Friend WithEvents btnOK As Button
	Friend WithEvents btnCancel As Button
	Private ReadOnly _errors As ErrorProvider

	Public Sub New()
		MyBase.New()
		Me.SuspendLayout()
		Me._errors = New ErrorProvider() With {.BlinkStyle = ErrorBlinkStyle.NeverBlink}

		Me.gpFromNameAndEmail = New GroupBox() With {.Name = "gpFromNameAndEmail", .Text = "Sender", .Location = New Point(8, 8), .Size = New Size(344, 80)}
		Me.txtDisplayName = New TextBox() With {.Name = "txtDisplayName", .Location = New Point(110, 20), .Size = New Size(210, 20)}
		Me.txtEmailAddress = New TextBox() With {.Name = "txtEmailAddress", .Location = New Point(110, 48), .Size = New Size(210, 20)}
		Me.gpFromNameAndEmail.Controls.Add(Me.CreateLabel("Name:", 22))
		Me.gpFromNameAndEmail.Controls.Add(Me.txtDisplayName)
		Me.gpFromNameAndEmail.Controls.Add(Me.CreateLabel("E-mail address:", 50))
		Me.gpFromNameAndEmail.Controls.Add(Me.txtEmailAddress)

		Me.gpServer = New GroupBox() With {.Name = "gpServer", .Text = "Outgoing mail server (SMTP)", .Location = New Point(8, 96), .Size = New Size(344, 160)}
		Me.txtServer = New TextBox() With {.Name = "txtServer", .Location = New Point(110, 20), .Size = New Size(210, 20)}
		Me.nudPort = New NumericUpDown() With {.Name = "nudPort", .Location = New Point(110, 48), .Size = New Size(70, 20), .Minimum = 1, .Maximum = 65535, .Value = 25}
		Me.chkEnableSsl = New CheckBox() With {.Name = "chkEnableSsl", .Text = "Encrypted connection (SSL)", .Location = New Point(190, 48), .AutoSize = True}
		Me.chkRequiresAuthentication = New CheckBox() With {.Name = "chkRequiresAuthentication", .Text = "The server requires a log-in", .Location = New Point(12, 76), .AutoSize = True}
		Me.txtUserName = New TextBox() With {.Name = "txtUserName", .Location = New Point(110, 100), .Size = New Size(210, 20)}
		Me.txtPassword = New TextBox() With {.Name = "txtPassword", .Location = New Point(110, 128), .Size = New Size(210, 20), .UseSystemPasswordChar = True}
		Me.gpServer.Controls.Add(Me.CreateLabel("Server:", 22))
		Me.gpServer.Controls.Add(Me.txtServer)
		Me.gpServer.Controls.Add(Me.CreateLabel("Port:", 50))
		Me.gpServer.Controls.Add(Me.nudPort)
		Me.gpServer.Controls.Add(Me.chkEnableSsl)
		Me.gpServer.Controls.Add(Me.chkRequiresAuthentication)
		Me.gpServer.Controls.Add(Me.CreateLabel("User name:", 102))
		Me.gpServer.Controls.Add(Me.txtUserName)
		Me.gpServer.Controls.Add(Me.CreateLabel("Password:", 130))
		Me.gpServer.Controls.Add(Me.txtPassword)

		Me.btnOK = New Button() With {.Name = "btnOK", .Text = "OK", .Location = New Point(196, 266), .Size = New Size(75, 25)}
		Me.btnCancel = New Button() With {.Name = "btnCancel", .Text = "Cancel", .Location = New Point(277, 266), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel}

		Me.Controls.Add(Me.gpFromNameAndEmail)
		Me.Controls.Add(Me.gpServer)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.btnCancel)
		Me.AcceptButton = Me.btnOK
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New Size(360, 300)
		Me.FormBorderStyle = FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = FormStartPosition.CenterParent
		Me.Text = "E-mail Account"
		Me.ResumeLayout(False)

		Me.LoadAccount()
	End Sub

	Private Function CreateLabel(ByVal text As String, ByVal top As Integer) As Label
		Return New Label() With {.Text = text, .Location = New Point(12, top), .AutoSize = True}
	End Function

	''' <summary>Shows the account kept in the settings.</summary>
	Private Sub LoadAccount()
		Dim sender As MailSender = AppContext.Settings.o.am
		Dim server As MailServer = AppContext.Settings.o.an
		Me.txtDisplayName.Text = sender.DisplayName
		Me.txtEmailAddress.Text = sender.EmailAddress
		Me.txtServer.Text = server.Server
		Me.nudPort.Value = Math.Max(Me.nudPort.Minimum, Math.Min(Me.nudPort.Maximum, server.Port))
		If server.Server.Trim().Length = 0 Then
			' No account yet: the outgoing mail server this machine offers is suggested.
			Dim offered As Uri = ServerConnection.MailServer
			Me.txtServer.Text = offered.Host
			Me.nudPort.Value = Math.Max(Me.nudPort.Minimum, Math.Min(Me.nudPort.Maximum, offered.Port))
		End If
		Me.chkEnableSsl.Checked = server.EnableSsl
		Me.chkRequiresAuthentication.Checked = server.RequiresAuthentication
		Me.txtUserName.Text = server.UserName
		Me.txtPassword.Text = server.Password
		Me.UpdateLogInFields()
	End Sub

	''' <summary>The user name and password are asked for only when the server requires a log-in.</summary>
	Private Sub UpdateLogInFields()
		Me.txtUserName.Enabled = Me.chkRequiresAuthentication.Checked
		Me.txtPassword.Enabled = Me.chkRequiresAuthentication.Checked
	End Sub

	Private Sub OnRequiresAuthenticationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkRequiresAuthentication.CheckedChanged
		Me.UpdateLogInFields()
	End Sub

	''' <summary>
	''' Keeps the account and closes with OK; a malformed address or an empty server name is marked
	''' and the dialog stays open.
	''' </summary>
	Private Sub OnOkClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
		Dim address As String = Me.txtEmailAddress.Text.Trim()
		Dim server As String = Me.txtServer.Text.Trim()
		Me._errors.SetError(Me.txtEmailAddress, If(EmailUtil.m(address), String.Empty, "Type one e-mail address, such as name@example.com."))
		Me._errors.SetError(Me.txtServer, If(server.Length > 0, String.Empty, "Type the name of the outgoing mail server."))
		If Not EmailUtil.m(address) OrElse server.Length = 0 Then Return

		AppContext.Settings.Helper.BeginUpdate()
		Try
			AppContext.Settings.o.am.DisplayName = Me.txtDisplayName.Text.Trim()
			AppContext.Settings.o.am.EmailAddress = address
			AppContext.Settings.o.an.Server = server
			AppContext.Settings.o.an.Port = CInt(Me.nudPort.Value)
			AppContext.Settings.o.an.EnableSsl = Me.chkEnableSsl.Checked
			AppContext.Settings.o.an.RequiresAuthentication = Me.chkRequiresAuthentication.Checked
			AppContext.Settings.o.an.UserName = If(Me.chkRequiresAuthentication.Checked, Me.txtUserName.Text.Trim(), String.Empty)
			AppContext.Settings.o.an.Password = If(Me.chkRequiresAuthentication.Checked, Me.txtPassword.Text, String.Empty)
		Finally
			AppContext.Settings.Helper.EndUpdate()
		End Try
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then Me._errors.Dispose()
		MyBase.Dispose(disposing)
	End Sub

End Class
