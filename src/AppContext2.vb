''' <summary>
''' The run of the program: its session (edition, portable installation), the open main window
''' and the account service of the sync service.
''' </summary>
Friend NotInheritable Class AppContext2

	Private Shared ReadOnly _session As New AppSession()

	Private Sub New()
	End Sub

	''' <summary>The edition in force and the kind of installation.</summary>
	Public Shared ReadOnly Property Session As AppSession
		Get
			Return _session
		End Get
	End Property

	''' <summary>
	''' The open main window, the open form whose class is MainForm; Nothing before it opens.
	''' Typed Object while MainForm is not in the build.
	''' </summary>
	Public Shared ReadOnly Property frmMainInstance As Object
		Get
			Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(form) form.GetType().Name = "MainForm")
		End Get
	End Property

	''' <summary>The sync service's account service (password reset and the other account requests).</summary>
	Public Shared ReadOnly Property yge As SyncClient
		Get
			Return AppContext3.Instance.Sync
		End Get
	End Property

End Class
