''' <summary>
''' Sets up tool tips, and fills the product name into window texts.
''' </summary>
Friend Module ToolTipBinder

	''' <summary>Where a context menu opens beside a medium-sized button: just below its top-left corner.</summary>
	Public ReadOnly Property fcMakeMediumX As Point
		Get
			Return New Point(0, 22)
		End Get
	End Property

	''' <summary>Gives a tool tip extender a tool tip to show its texts with, if it has none.</summary>
	Public Sub Bind(ByVal extender As ToolTipExtender)
		If extender Is Nothing Then Return
		If extender.Provider Is Nothing Then extender.Provider = New ToolTip() With {.ShowAlways = True}
	End Sub

	''' <summary>
	''' Gives each control that has no tool tip yet its description (or else its text) as tool
	''' tip, shown even when the window is not active.
	''' </summary>
	Public Sub j(ByVal tip As ToolTip, ByVal controls As Control())
		If tip Is Nothing OrElse controls Is Nothing Then Return
		tip.ShowAlways = True
		For Each control As Control In controls
			If control Is Nothing OrElse Not String.IsNullOrEmpty(tip.GetToolTip(control)) Then Continue For
			Dim text As String = If(String.IsNullOrEmpty(control.AccessibleDescription), control.Text, control.AccessibleDescription)
			If Not String.IsNullOrEmpty(text) Then tip.SetToolTip(control, text.Replace("&", String.Empty))
		Next
	End Sub

	''' <summary>The same as <see cref="j"/>, for the buttons of the main window.</summary>
	Public Sub tooltipMainAndDock(ByVal tip As ToolTip, ByVal controls As Control())
		j(tip, controls)
	End Sub

	''' <summary>Returns the text with the product's name in place of {0}.</summary>
	Public Function h(ByVal text As String) As String
		If text Is Nothing Then Return Nothing
		Return text.Replace("{0}", Application.ProductName)
	End Function

	''' <summary>The same as <see cref="h"/>.</summary>
	Public Function OSS(ByVal text As String) As String
		Return h(text)
	End Function

End Module
