''' <summary>
''' A sum that reports its changes through k.
''' </summary>
Friend Interface ISumObservable
	Inherits ISuspendable2
	ReadOnly Property Sum As Integer
	ReadOnly Property IsDisposed As Boolean
	ReadOnly Property IsInitialized As Boolean
	Event k As CountChangedHandler
	Sub Initialize()
End Interface

''' <summary>
''' A sum observable that owns resources.
''' </summary>
Friend Interface ICounter
	Inherits ISumObservable, IDisposable
End Interface
