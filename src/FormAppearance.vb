''' <summary>
''' How single windows behave, as the user set them. Reached as AppContext.Settings.UserAppearance.
''' </summary>
Friend Class FormAppearanceSet

	Private ReadOnly _frmAddMultipleTasks As New FormAppearance("UserAppearance.frmAddMultipleTasks")

	''' <summary>The window that adds several tasks at once.</summary>
	Public ReadOnly Property frmAddMultipleTasks As FormAppearance
		Get
			Return Me._frmAddMultipleTasks
		End Get
	End Property

End Class

''' <summary>
''' How one window behaves.
''' </summary>
Friend Class FormAppearance
	Inherits SettingsBase2

	Private ReadOnly _key As String

	''' <summary>Makes the settings kept under the given store key.</summary>
	Public Sub New(ByVal key As String)
		Me._key = key
	End Sub

	''' <summary>Whether the Tab key types a tab in the window's text box.</summary>
	Public Property AcceptTabs As Boolean
		Get
			Return Me.ReadValue(Of Boolean)(Me._key & ".AcceptTabs", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)(Me._key & ".AcceptTabs", value)
		End Set
	End Property

End Class
