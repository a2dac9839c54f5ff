''' <summary>
''' Something whose notifications can be held back. p reports the change of the suspend state, q
''' the changes made while suspended and r the end of a suspension.
''' </summary>
Friend Interface ISuspendable2
	ReadOnly Property IsSuspended As Boolean
	Event p As ChangeEventHandler
	Event q As EventHandler
	Event r As EventHandler
End Interface

''' <summary>
''' A suspendable object that can be suspended and resumed from outside.
''' </summary>
Friend Interface ISuspendable
	Inherits ISuspendable2
	Function BeginSuspend() As IDisposable
	Sub [Resume]()
End Interface

''' <summary>
''' Starts holding back notifications; the owner resumes them itself.
''' </summary>
Friend Interface ISuspendable3
	Sub a()
End Interface
