''' <summary>
''' A MenuStrip that, while ClickThrough is on (the default), changes the base handler's result of 2
''' for window message 33 to 1.
''' </summary>
Friend Class ClickThroughMenuStrip
	Inherits MenuStrip

	Private clickThroughEnabled As Boolean = True

	Public Property ClickThrough() As Boolean
		Get
			Return Me.clickThroughEnabled
		End Get
		Set(ByVal value As Boolean)
			Me.clickThroughEnabled = value
		End Set
	End Property

	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Sub WndProc(ByRef m As Message)
		' The base handler must run first, because the check reads the result it sets.
		MyBase.WndProc(m)
		If Me.clickThroughEnabled AndAlso m.Msg = 33 AndAlso m.Result = CType(2, IntPtr) Then
			m.Result = CType(1, IntPtr)
		End If
	End Sub
End Class
