''' <summary>
''' The program's own application context. Declared in the global namespace, it is the AppContext
''' that the code reaches, ahead of System.AppContext.
''' </summary>
Friend NotInheritable Class AppContext

	Private Shared ReadOnly _lock As New Object()
	Private Shared _settings As AppSettings

	Private Sub New()
	End Sub

	''' <summary>
	''' The program's settings, read from the settings file on first use.
	''' </summary>
	Public Shared ReadOnly Property Settings As AppSettings
		Get
			SyncLock _lock
				If _settings Is Nothing Then _settings = New AppSettings()
				Return _settings
			End SyncLock
		End Get
	End Property

End Class
