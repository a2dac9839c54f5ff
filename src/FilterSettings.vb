''' <summary>
''' Filter choices that older versions kept in the settings. Reached as AppContext.Settings.w.
''' </summary>
Friend Class FilterSettings

	Private ReadOnly _defaultType As New FilterSelection("Filters.DefaultType")

	''' <summary>The default task type that older versions kept as a number.</summary>
	Public ReadOnly Property bs As FilterSelection
		Get
			Return Me._defaultType
		End Get
	End Property

End Class

''' <summary>
''' A choice kept as the number of the chosen item.
''' </summary>
Friend Class FilterSelection
	Inherits SettingsBase2

	Private ReadOnly _key As String

	''' <summary>Makes the choice kept under the given store key.</summary>
	Public Sub New(ByVal key As String)
		Me._key = key
	End Sub

	''' <summary>The number of the chosen item; 0 when none was kept.</summary>
	Public Property FilterID As Integer
		Get
			Return Me.ReadValue(Of Integer)(Me._key & ".FilterID", 0)
		End Get
		Set(ByVal value As Integer)
			Me.WriteValue(Of Integer)(Me._key & ".FilterID", value)
		End Set
	End Property

End Class
