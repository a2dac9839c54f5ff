''' <summary>
''' The small window shown while a long job runs (archiving done tasks, exporting, importing a
''' database): a line naming the job, a moving progress bar, and the steps the job reports with
''' <see cref="AddText"/>. It shows without blocking its owner (<see cref="ShowWait"/>); the caller
''' runs the job and closes it.
''' </summary>
Partial Friend Class ArchiveWaitForm
	Inherits Form

	''' <summary>The jobs the window is shown for.</summary>
	Public Enum eWaitTypes
		ArchivingDoneTasks
		GeneratingExport
		ImportPTDLDatabase
	End Enum

	''' <summary>The step of an import that reads the lists.</summary>
	Public Const txtModul As String = "Reading the to-do lists..."
	''' <summary>The step of an import that reads the contexts.</summary>
	Public Const txtContext As String = "Reading the contexts..."
	''' <summary>The step of an import that reads the projects.</summary>
	Public Const txtProjects As String = "Reading the projects..."

	Friend WithEvents lblJob As Label
	Friend WithEvents pbProgress As ProgressBar
	Friend WithEvents lstSteps As ListBox

	Public Sub New()
		MyBase.New()
		Me.SuspendLayout()
		Me.lblJob = New Label() With {.Name = "lblJob", .Dock = DockStyle.Top, .Height = 28, .Padding = New Padding(6, 8, 6, 0)}
		Me.pbProgress = New ProgressBar() With {.Name = "pbProgress", .Dock = DockStyle.Top, .Height = 18, .Style = ProgressBarStyle.Marquee}
		Me.lstSteps = New ListBox() With {.Name = "lstSteps", .Dock = DockStyle.Fill, .IntegralHeight = False, .SelectionMode = SelectionMode.None}
		Me.Controls.Add(Me.lstSteps)
		Me.Controls.Add(Me.pbProgress)
		Me.Controls.Add(Me.lblJob)
		Me.ClientSize = New Size(360, 160)
		Me.ControlBox = False
		Me.FormBorderStyle = FormBorderStyle.FixedDialog
		Me.ShowInTaskbar = False
		Me.StartPosition = FormStartPosition.CenterParent
		Me.Text = "Please Wait"
		Me.ResumeLayout(False)
	End Sub

	''' <summary>The line that names the job.</summary>
	Private Shared Function GetJobText(ByVal waitType As eWaitTypes) As String
		Select Case waitType
			Case eWaitTypes.ArchivingDoneTasks
				Return "Archiving the done tasks..."
			Case eWaitTypes.GeneratingExport
				Return "Exporting..."
			Case Else
				Return "Importing the database..."
		End Select
	End Function

	''' <summary>
	''' Shows the window for the job over its owner without blocking it, and paints it at once so it
	''' shows while the caller runs the job.
	''' </summary>
	Public Sub ShowWait(ByVal waitType As eWaitTypes, ByVal owner As IWin32Window)
		Me.lblJob.Text = GetJobText(waitType)
		Dim ownerForm As Form = TryCast(owner, Form)
		If ownerForm IsNot Nothing AndAlso ownerForm.Visible Then
			Me.Show(ownerForm)
		Else
			Me.StartPosition = FormStartPosition.CenterScreen
			Me.Show()
		End If
		Me.Refresh()
	End Sub

	''' <summary>The same as <see cref="ShowWait"/>.</summary>
	Public Sub c(ByVal waitType As eWaitTypes, ByVal owner As IWin32Window)
		Me.ShowWait(waitType, owner)
	End Sub

	''' <summary>Adds a step the job reports and paints it.</summary>
	Public Sub AddText(ByVal text As String)
		Me.lstSteps.Items.Add(If(text, String.Empty))
		Me.lstSteps.TopIndex = Math.Max(0, Me.lstSteps.Items.Count - 1)
		If Me.Visible Then Me.Refresh()
	End Sub

End Class
