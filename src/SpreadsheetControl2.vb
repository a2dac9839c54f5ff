''' <summary>
''' The spreadsheet of a spreadsheet list. It raises <see cref="b"/> whenever the user may have
''' changed the sheet, so the window can update its undo and redo buttons.
''' </summary>
Friend Class SpreadsheetControl2
	Inherits DevExpress.XtraSpreadsheet.SpreadsheetControl

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>Raised when the state of the spreadsheet's commands (undo, redo) may have changed.</summary>
	Public Event b As EventHandler

	Protected Overridable Sub OnCommandStateChanged(ByVal e As EventArgs)
		RaiseEvent b(Me, e)
	End Sub

	Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
		MyBase.OnKeyUp(e)
		Me.OnCommandStateChanged(EventArgs.Empty)
	End Sub

	Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
		MyBase.OnMouseUp(e)
		Me.OnCommandStateChanged(EventArgs.Empty)
	End Sub

	Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
		MyBase.OnEnabledChanged(e)
		Me.OnCommandStateChanged(EventArgs.Empty)
	End Sub

End Class
