Imports System.Runtime.CompilerServices

''' <summary>What the dialogs do with a watermark text box besides its own members.</summary>
Friend Module WatermarkTextBoxExtensions

	''' <summary>Gives the box the focus; with selectAll its text is selected too.</summary>
	<Extension()>
	Public Sub SetFocus(ByVal box As WatermarkTextBox, ByVal selectAll As Boolean)
		ArgumentGuard.c(box, NameOf(box))
		box.Focus()
		If selectAll Then box.SelectAll()
	End Sub

End Module
