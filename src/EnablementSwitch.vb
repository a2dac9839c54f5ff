''' <summary>
''' A set of menu actions and controls that are enabled and disabled together: ActionMenu
''' entries, bar items, tool strip items and controls. The main window fills its sets when it
''' starts (InitializeStartupState) and switches them as the selection changes.
''' </summary>
Friend Class EnablementSwitch
	Inherits System.Collections.ObjectModel.Collection(Of Object)

	''' <summary>Enables (True) or disables (False) everything in the set.</summary>
	Public Sub b(ByVal enabled As Boolean)
		For Each member As Object In Me
			If TypeOf member Is ActionMenu Then
				DirectCast(member, ActionMenu).Enabled = enabled
			ElseIf TypeOf member Is DevExpress.XtraBars.BarItem Then
				DirectCast(member, DevExpress.XtraBars.BarItem).Enabled = enabled
			ElseIf TypeOf member Is ToolStripItem Then
				DirectCast(member, ToolStripItem).Enabled = enabled
			ElseIf TypeOf member Is Control Then
				DirectCast(member, Control).Enabled = enabled
			End If
		Next
	End Sub

End Class
