''' <summary>
''' How the program treats stored items. Reached as AppContext.Settings.Storage.
''' </summary>
Friend Class StorageSettings

	Private ReadOnly _behavior As New StorageBehavior()

	''' <summary>The choices the user asked to be remembered.</summary>
	Public ReadOnly Property Behavior As StorageBehavior
		Get
			Return Me._behavior
		End Get
	End Property

End Class

''' <summary>
''' Choices about stored items that the user asked to be remembered.
''' </summary>
Friend Class StorageBehavior
	Inherits SettingsBase2

	''' <summary>
	''' For one kind of value (context, type, priority, status, contact): whether deleting one of
	''' them sets the tasks that used it to the empty value without asking again.
	''' </summary>
	Public Property FromDeleteSetToEmptyValue(ByVal comboType As Tellenia.frmSelectNewValueFromCombo_eComboType) As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Storage.Behavior.FromDeleteSetToEmptyValue." & CInt(comboType), False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Storage.Behavior.FromDeleteSetToEmptyValue." & CInt(comboType), value)
		End Set
	End Property

End Class
