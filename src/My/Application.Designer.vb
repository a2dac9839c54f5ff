Namespace My

	''' <summary>
	''' The program's start: one copy at a time (a second start finds the single-instance mutex
	''' taken and ends at once), with the main window as the window whose closing ends the program.
	''' </summary>
	Partial Friend Class MyApplication

		''' <summary>The name of the mutex the running copy holds.</summary>
		Private Const InstanceMutexName As String = "Local\ToDoListManager.SingleInstance"

		''' <summary>Takes the single-instance mutex; when another copy holds it, this one does not start.</summary>
		Protected Overrides Function OnStartup(ByVal eventArgs As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) As Boolean
			Dim createdNew As Boolean
			Dim instance As New Global.System.Threading.Mutex(True, InstanceMutexName, createdNew)
			If Not createdNew Then
				instance.Close()
				Return False
			End If
			Global.AppShutdown.InstanceMutex = instance
			Return MyBase.OnStartup(eventArgs)
		End Function

		Protected Overrides Sub OnCreateMainForm()
			Me.MainForm = New Global.MainForm()
		End Sub

		''' <summary>Lets the mutex go, so the next start can take it.</summary>
		Protected Overrides Sub OnShutdown()
			Global.AppShutdown.RELEASEMUTEX()
			MyBase.OnShutdown()
		End Sub

	End Class

End Namespace
