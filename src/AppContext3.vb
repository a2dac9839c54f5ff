''' <summary>
''' The services of the program reached through one instance: the license, the sync service and
''' the settings.
''' </summary>
Friend NotInheritable Class AppContext3

	Private Shared ReadOnly _instance As New AppContext3()

	Private ReadOnly _licensing As New LicenseManager2()
	Private ReadOnly _sync As New SyncClient()
	Private ReadOnly _features As New ApplicationSettings()

	Private Sub New()
	End Sub

	''' <summary>The one instance.</summary>
	Public Shared ReadOnly Property Instance As AppContext3
		Get
			Return _instance
		End Get
	End Property

	''' <summary>The license of this copy.</summary>
	Public ReadOnly Property Licensing As LicenseManager2
		Get
			Return Me._licensing
		End Get
	End Property

	''' <summary>The sync service: the signed-in user, the account and storage requests.</summary>
	Public ReadOnly Property Sync As SyncClient
		Get
			Return Me._sync
		End Get
	End Property

	''' <summary>The program's look: its icon and logo.</summary>
	Public ReadOnly Property Features As ApplicationSettings
		Get
			Return Me._features
		End Get
	End Property

	''' <summary>The program's settings, the same as AppContext.Settings.</summary>
	Public ReadOnly Property Settings As AppSettings
		Get
			Return AppContext.Settings
		End Get
	End Property

End Class
