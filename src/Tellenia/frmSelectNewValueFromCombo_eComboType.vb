Namespace Tellenia
	''' <summary>
	''' The kind of value a deleted item is replaced with in the delete-value dialog.
	''' </summary>
	Public Enum frmSelectNewValueFromCombo_eComboType
		Context = 0
		[Type] = 1
		Priority = 2
		Status = 3
		Contact = 4
	End Enum
End Namespace
