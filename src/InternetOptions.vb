''' <summary>
''' How the program reaches the internet: the proxy and its sign-in. Reached as
''' AppContext.Settings.Options.Internet and AppContext.Settings.Values.FreeBusy.
''' </summary>
Friend Class InternetOptions
	Inherits SettingsBase2

	Private ReadOnly _customProxy As New ProxySettings()

	''' <summary>The proxy used when UseCustomProxy is on.</summary>
	Public ReadOnly Property CustomProxy As ProxySettings
		Get
			Return Me._customProxy
		End Get
	End Property

	''' <summary>The same proxy as CustomProxy, under the name the free/busy code reads.</summary>
	Public ReadOnly Property CustomProxySettings As ProxySettings
		Get
			Return Me._customProxy
		End Get
	End Property

	''' <summary>
	''' When off, the proxy is detected automatically.
	''' </summary>
	Public Property UseCustomProxy As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Internet.UseCustomProxy", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Internet.UseCustomProxy", value)
		End Set
	End Property

	Public Property DisableAuthenticationPrompt As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Internet.DisableAuthenticationPrompt", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Internet.DisableAuthenticationPrompt", value)
		End Set
	End Property

End Class

''' <summary>
''' A proxy server and the account that signs in to it.
''' </summary>
Friend Class ProxySettings
	Inherits SettingsBase2

	Public Property Host As String
		Get
			Return Me.ReadValue(Of String)("Internet.CustomProxy.Host", String.Empty)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Internet.CustomProxy.Host", value)
		End Set
	End Property

	''' <summary>
	''' The port; 0 when none was set.
	''' </summary>
	Public Property Port As Integer
		Get
			Return Me.ReadValue(Of Integer)("Internet.CustomProxy.Port", 0)
		End Get
		Set(ByVal value As Integer)
			Me.WriteValue(Of Integer)("Internet.CustomProxy.Port", value)
		End Set
	End Property

	Public Property RequiresAuthentication As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Internet.CustomProxy.RequiresAuthentication", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Internet.CustomProxy.RequiresAuthentication", value)
		End Set
	End Property

	Public Property UserName As String
		Get
			Return Me.ReadValue(Of String)("Internet.CustomProxy.UserName", String.Empty)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Internet.CustomProxy.UserName", value)
		End Set
	End Property

	''' <summary>
	''' The password, kept as the options dialog encodes it.
	''' </summary>
	Public Property Password As String
		Get
			Return Me.ReadValue(Of String)("Internet.CustomProxy.Password", String.Empty)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Internet.CustomProxy.Password", value)
		End Set
	End Property

	Public Property Domain As String
		Get
			Return Me.ReadValue(Of String)("Internet.CustomProxy.Domain", String.Empty)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Internet.CustomProxy.Domain", value)
		End Set
	End Property

End Class
