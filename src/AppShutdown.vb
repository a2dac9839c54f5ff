Imports System.Threading

''' <summary>
''' Holds the mutex that keeps a second copy of the program from starting, and lets it go
''' before the process ends.
''' </summary>
Friend Module AppShutdown

	''' <summary>The single-instance mutex while this process owns it.</summary>
	Friend InstanceMutex As Mutex

	''' <summary>Releases and closes the single-instance mutex, so the next start can take it.</summary>
	Public Sub RELEASEMUTEX()
		Dim held As Mutex = InstanceMutex
		InstanceMutex = Nothing
		If held Is Nothing Then Return
		Try
			held.ReleaseMutex()
		Catch ex As ApplicationException
			' Not owned by this thread: closing it is enough.
		End Try
		held.Close()
	End Sub

End Module
