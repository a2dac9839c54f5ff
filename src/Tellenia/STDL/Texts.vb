Namespace Tellenia.STDL

	''' <summary>
	''' Texts of the main window's collapse menu.
	''' </summary>
	Friend Module Texts

		''' <summary>
		''' Returns a fixed English literal rather than a looked-up resource, so changing the
		''' caption means changing this code.
		''' </summary>
		Public ReadOnly Property CollapseMenu_MenuTitle As String
			Get
				Return "Collapse"
			End Get
		End Property

		Public ReadOnly Property CollapseMenu_Tip As String
			Get
				Return "Collapses the ribbon so only its tabs show."
			End Get
		End Property

		''' <summary>
		''' The tip for the reverse action: it expands what CollapseMenu_Tip describes collapsing.
		''' </summary>
		Public ReadOnly Property CollapseMenu_Tip_Alt As String
			Get
				Return "Expands the ribbon again."
			End Get
		End Property

	End Module

End Namespace
