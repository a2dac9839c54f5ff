''' <summary>
''' The colours of due and start dates in the task view: one line each for dates that have passed,
''' dates that are today and dates that are tomorrow, each with a switch and a colour box (a click
''' on the box opens the colour picker). The options dialog opens it; OK keeps the choices in the
''' task view settings, Cancel drops them. With <see cref="DueDateEnabled"/> False (only start
''' dates are coloured) the line of passed dates is off, as a start date cannot be overdue.
''' </summary>
Friend Class DueDateDialog
	Inherits Form

	Private ReadOnly _layout As TableLayoutPanel
	Private ReadOnly _expiredEnabled As CheckBox
	Private ReadOnly _todayEnabled As CheckBox
	Private ReadOnly _tomorrowEnabled As CheckBox
	Private ReadOnly _expiredColor As Label
	Private ReadOnly _todayColor As Label
	Private ReadOnly _tomorrowColor As Label
	Private ReadOnly _ok As Button
	Private ReadOnly _cancel As Button
	Private _dueDateEnabled As Boolean = True

	Public Sub New()
		MyBase.New()
		Me.SuspendLayout()
		Me._layout = New TableLayoutPanel() With {.ColumnCount = 2, .RowCount = 4, .Dock = DockStyle.Fill, .Padding = New Padding(8)}
		Me._layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))
		Me._layout.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 60.0F))
		Me._expiredEnabled = New CheckBox() With {.Name = "chkExpired", .Text = "Overdue", .AutoSize = True}
		Me._todayEnabled = New CheckBox() With {.Name = "chkToday", .Text = "Today", .AutoSize = True}
		Me._tomorrowEnabled = New CheckBox() With {.Name = "chkTomorrow", .Text = "Tomorrow", .AutoSize = True}
		Me._expiredColor = Me.CreateColorBox("lblExpiredColor")
		Me._todayColor = Me.CreateColorBox("lblTodayColor")
		Me._tomorrowColor = Me.CreateColorBox("lblTomorrowColor")
		Me._layout.Controls.Add(Me._expiredEnabled, 0, 0)
		Me._layout.Controls.Add(Me._expiredColor, 1, 0)
		Me._layout.Controls.Add(Me._todayEnabled, 0, 1)
		Me._layout.Controls.Add(Me._todayColor, 1, 1)
		Me._layout.Controls.Add(Me._tomorrowEnabled, 0, 2)
		Me._layout.Controls.Add(Me._tomorrowColor, 1, 2)
		Dim buttons As New FlowLayoutPanel() With {.FlowDirection = FlowDirection.RightToLeft, .Dock = DockStyle.Fill, .AutoSize = True}
		Me._cancel = New Button() With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel}
		Me._ok = New Button() With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK}
		buttons.Controls.Add(Me._cancel)
		buttons.Controls.Add(Me._ok)
		Me._layout.Controls.Add(buttons, 0, 3)
		Me._layout.SetColumnSpan(buttons, 2)
		Me.Controls.Add(Me._layout)
		Me.AcceptButton = Me._ok
		Me.CancelButton = Me._cancel
		Me.FormBorderStyle = FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = FormStartPosition.CenterParent
		Me.ClientSize = New Size(320, 150)
		Me.ResumeLayout(False)
		AddHandler Me._ok.Click, AddressOf Me.OnOkClick
		Me.LoadSettings()
	End Sub

	''' <summary>
	''' True when due dates are coloured (the line of passed dates is on); False when only start
	''' dates are.
	''' </summary>
	Public Property DueDateEnabled As Boolean
		Get
			Return Me._dueDateEnabled
		End Get
		Set(ByVal value As Boolean)
			Me._dueDateEnabled = value
			Me._expiredEnabled.Enabled = value
			Me._expiredColor.Enabled = value
		End Set
	End Property

	Private Function CreateColorBox(ByVal name As String) As Label
		Dim box As New Label() With {.Name = name, .BorderStyle = BorderStyle.FixedSingle, .Size = New Size(40, 18), .Cursor = Cursors.Hand}
		AddHandler box.Click, AddressOf Me.OnColorBoxClick
		Return box
	End Function

	''' <summary>Shows the stored switches and colours.</summary>
	Private Sub LoadSettings()
		Dim view As DisplaySettings = AppContext.Settings.Options.TaskView
		Me._expiredEnabled.Checked = view.DueDateExpiredEnabled
		Me._todayEnabled.Checked = view.DueDateTodayEnabled
		Me._tomorrowEnabled.Checked = view.DueDateTomorrowEnabled
		Me._expiredColor.BackColor = view.DueDateExpiredColor
		Me._todayColor.BackColor = view.DueDateTodayColor
		Me._tomorrowColor.BackColor = view.DueDateTomorrowColor
	End Sub

	''' <summary>Keeps the switches and colours; the line of passed dates only when it is on.</summary>
	Private Sub OnOkClick(ByVal sender As Object, ByVal e As EventArgs)
		Dim view As DisplaySettings = AppContext.Settings.Options.TaskView
		AppContext.Settings.Helper.BeginUpdate()
		Try
			If Me._dueDateEnabled Then
				view.DueDateExpiredEnabled = Me._expiredEnabled.Checked
				view.DueDateExpiredColor = Me._expiredColor.BackColor
			End If
			view.DueDateTodayEnabled = Me._todayEnabled.Checked
			view.DueDateTodayColor = Me._todayColor.BackColor
			view.DueDateTomorrowEnabled = Me._tomorrowEnabled.Checked
			view.DueDateTomorrowColor = Me._tomorrowColor.BackColor
		Finally
			AppContext.Settings.Helper.EndUpdate()
		End Try
	End Sub

	''' <summary>Lets the user pick the colour of the clicked box; Cancel in the picker keeps it.</summary>
	Private Sub OnColorBoxClick(ByVal sender As Object, ByVal e As EventArgs)
		Dim box As Label = DirectCast(sender, Label)
		Using picker As New ColorPickerForm()
			If picker.ShowColorPicker(Me, box.BackColor) = DialogResult.OK Then box.BackColor = picker.SelectedColor
		End Using
	End Sub

End Class
