''' <summary>
''' The information panel beside the task pane: one line per task field (the columns of
''' TaskColumns.eColumns but the name), caption and value. Only the fields of the columns the
''' edition in force has are shown (<see cref="AdjustFieldsAccordingToPrintMode"/>).
''' </summary>
Friend Class TaskInfoPanel
	Inherits UserControl

	Private ReadOnly _layout As TableLayoutPanel
	Private ReadOnly _fields As New Dictionary(Of TaskColumns.eColumns, Control())

	Public Sub New()
		MyBase.New()
		Me._layout = New TableLayoutPanel() With {.Name = "tlpFields", .Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
		Me._layout.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
		Me._layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))
		For Each column As TaskColumns.eColumns In [Enum].GetValues(GetType(TaskColumns.eColumns))
			If column = TaskColumns.eColumns.Name Then Continue For
			Dim caption As New Label() With {.Name = "lbl" & column.ToString(), .AutoSize = True, .Text = column.ToString() & ":"}
			Dim value As New Label() With {.Name = "lbl" & column.ToString() & "Value", .AutoSize = True}
			Me._layout.Controls.Add(caption)
			Me._layout.Controls.Add(value)
			Me._fields.Add(column, New Control() {caption, value})
		Next
		Me.Controls.Add(Me._layout)
	End Sub

	''' <summary>Shows the lines of the fields whose columns the edition in force has, and hides the others.</summary>
	Public Sub AdjustFieldsAccordingToPrintMode()
		Me._layout.SuspendLayout()
		For Each field As KeyValuePair(Of TaskColumns.eColumns, Control()) In Me._fields
			Dim allowed As Boolean = AppServices.FeatureManager.IsEffectiveColumnAllowed(field.Key)
			For Each line As Control In field.Value
				line.Visible = allowed
			Next
		Next
		Me._layout.ResumeLayout()
	End Sub

	''' <summary>Shows the task's value of each field, as the task list writes that column; Nothing empties the values.</summary>
	Public Sub ShowTask(ByVal task As TaskItem2)
		For Each field As KeyValuePair(Of TaskColumns.eColumns, Control()) In Me._fields
			field.Value(1).Text = If(task Is Nothing, String.Empty, ColumnRenderer.au(field.Key, task, Nothing).a)
		Next
	End Sub

End Class
