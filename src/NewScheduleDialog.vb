''' <summary>
''' Moves the calendar of the task pane to a day: the dialog shows a month calendar with today
''' chosen; OK (or a click on a day, or Today) makes the calendar of the open main window's
''' task pane show that day. <see cref="Open"/> shows it over the main window.
''' </summary>
Friend Class NewScheduleDialog
	Inherits Form

	Friend WithEvents calDay As MonthCalendar
	Friend WithEvents btnToday As Button
	Friend WithEvents btnOK As Button
	Friend WithEvents btnCancel As Button

	Public Sub New()
		MyBase.New()
		Me.SuspendLayout()
		Me.calDay = New MonthCalendar() With {.Name = "calDay", .MaxSelectionCount = 1, .Location = New Point(8, 8)}
		Me.calDay.SetDate(Date.Today)
		Dim buttons As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36, .Padding = New Padding(4)}
		Me.btnCancel = New Button() With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel}
		Me.btnOK = New Button() With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK}
		Me.btnToday = New Button() With {.Name = "btnToday", .Text = "Today"}
		buttons.Controls.Add(Me.btnCancel)
		buttons.Controls.Add(Me.btnOK)
		buttons.Controls.Add(Me.btnToday)
		Me.Controls.Add(Me.calDay)
		Me.Controls.Add(buttons)
		Me.AcceptButton = Me.btnOK
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New Size(Math.Max(260, Me.calDay.Width + 16), Me.calDay.Height + 56)
		Me.FormBorderStyle = FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = FormStartPosition.CenterParent
		Me.Text = "Go to Date"
		Me.ResumeLayout(False)
	End Sub

	''' <summary>The day chosen.</summary>
	Public ReadOnly Property SelectedDate As Date
		Get
			Return Me.calDay.SelectionStart.Date
		End Get
	End Property

	''' <summary>
	''' Shows the dialog over the main window; after OK the calendar of its task pane shows the
	''' chosen day. The dialog is disposed afterwards.
	''' </summary>
	Public Sub Open()
		Try
			Dim pane As TaskPaneControl = FindTaskPane()
			Dim owner As Form = If(pane IsNot Nothing, pane.FindForm(), Nothing)
			Dim result As DialogResult = If(owner IsNot Nothing AndAlso owner.Visible, Me.ShowDialog(owner), Me.ShowDialog())
			If result = DialogResult.OK AndAlso pane IsNot Nothing Then pane.Scheduler.Start = Me.SelectedDate
		Finally
			Me.Dispose()
		End Try
	End Sub

	''' <summary>The task pane of the first open window that has one.</summary>
	Private Shared Function FindTaskPane() As TaskPaneControl
		For Each openForm As Form In Application.OpenForms
			Dim pane As TaskPaneControl = FindTaskPane(openForm.Controls)
			If pane IsNot Nothing Then Return pane
		Next
		Return Nothing
	End Function

	Private Shared Function FindTaskPane(ByVal controls As Control.ControlCollection) As TaskPaneControl
		For Each child As Control In controls
			If TypeOf child Is TaskPaneControl Then Return DirectCast(child, TaskPaneControl)
			Dim inner As TaskPaneControl = FindTaskPane(child.Controls)
			If inner IsNot Nothing Then Return inner
		Next
		Return Nothing
	End Function

	Private Sub OnTodayClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnToday.Click
		Me.calDay.SetDate(Date.Today)
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub

	Private Sub OnDaySelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles calDay.DateSelected
		If Not Me.Visible Then Return
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub

End Class
