''' <summary>
''' What the editors remember between uses. Reached as AppContext.Settings.s.
''' </summary>
Friend Class EditorSettings

	Private ReadOnly _timeAmounts As New TimeAmounts()

	''' <summary>The amounts last entered in the time-span dialog.</summary>
	Public ReadOnly Property bf As TimeAmounts
		Get
			Return Me._timeAmounts
		End Get
	End Property

End Class

''' <summary>
''' The amount last entered in the time-span dialog, for each kind of amount.
''' </summary>
Friend Class TimeAmounts
	Inherits SettingsBase2

	''' <summary>
	''' The amount last entered for the kind, as a tick count (100 ns units); 0 until entered.
	''' </summary>
	Public Property bh(ByVal kind As Tellenia.eEditors_SelectTimeAmount_Types) As Long
		Get
			Return Me.ReadValue(Of Long)("Editors.TimeAmount." & CInt(kind), 0)
		End Get
		Set(ByVal value As Long)
			Me.WriteValue(Of Long)("Editors.TimeAmount." & CInt(kind), value)
		End Set
	End Property

End Class
