''' <summary>
''' The sticky notes of the task model: one small window (NoteControl) per task on the desktop,
''' kept in _stickyNotes, placed where no other note lies (FindFreeLocation), in the colour, transparency
''' and stacking the sticky-note options give; the main window's sticky-note actions create,
''' close, hide, show and stack them.
''' </summary>
Partial Friend NotInheritable Class TaskColumnFormatter
	Inherits ColumnFormatterBase(Of TaskItem2)

	''' <summary>The height of a new note.</summary>
	Private Const StickyNoteHeight As Integer = 120

	''' <summary>The open notes (the list made on first use).</summary>
	Private ReadOnly Property StickyNotes As List(Of NoteControl)
		Get
			If Me._stickyNotes Is Nothing Then Me._stickyNotes = New List(Of NoteControl)()
			Return Me._stickyNotes
		End Get
	End Property

	''' <summary>True when the task has a sticky note open.</summary>
	Public Function HasStickyNote(ByVal taskGuid As Guid) As Boolean
		Return Me.FindStickyNote(taskGuid) IsNot Nothing
	End Function

	''' <summary>The task's open note; Nothing when it has none.</summary>
	Private Function FindStickyNote(ByVal taskGuid As Guid) As NoteControl
		Return Me.StickyNotes.FirstOrDefault(Function(note As NoteControl) TypeOf note.Tag Is Guid AndAlso DirectCast(note.Tag, Guid) = taskGuid)
	End Function

	''' <summary>
	''' Opens a sticky note for the task, or brings its open note forward: the task's name (and its
	''' notes' text when the options say so) in the options' colour (or its priority's colour),
	''' transparency and stacking, where no other note lies (the bottom-right corner first).
	''' </summary>
	Public Sub CreateStickyNote(ByVal task As TaskItem2)
		ArgumentGuard.c(task, StringTable.a(7220))
		Dim existing As NoteControl = Me.FindStickyNote(task.Guid)
		If existing IsNot Nothing Then
			existing.Show()
			existing.BringToFront()
			Return
		End If

		Dim options As StickyNoteOptions = AppContext.Settings.Options.StickyNotes
		Dim note As New NoteControl() With {.Tag = task.Guid, .Text = task.Name, .TopMost = options.DefaultAlwaysOnTop}
		note.Height = StickyNoteHeight
		Dim color As Color = options.DefaultBackColor
		If options.ColorBasedOnTaskPriority Then
			Dim priority As PriorityInfo = DataModels.ModelPriorities.FindById(task.PriorityGuid)
			If priority IsNot Nothing Then color = priority.Color
		End If
		If color.A <> 0 Then note.ItemColorARGB = color.ToArgb()
		note.Opacity = Math.Max(0.2, 1.0 - Math.Min(Math.Max(options.DefaultTransparency, 0), 100) / 100.0)

		Dim text As String = task.Name
		If options.DefaultShowTaskNotes AndAlso task.Note.IsComplete AndAlso Not String.IsNullOrEmpty(task.Note.Text) Then
			text &= Environment.NewLine & Environment.NewLine & task.Note.Text
		End If
		note.Controls.Add(New TextBox() With {.Name = "txtNote", .Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .BorderStyle = BorderStyle.None,
											  .BackColor = note.BackColor, .ScrollBars = ScrollBars.Vertical, .Text = text, .TabStop = False})

		Dim place As Point? = Me.FindFreeLocation(StickyNoteHeight)
		If place.HasValue Then
			note.Location = place.Value
		Else
			note.StartPosition = FormStartPosition.WindowsDefaultLocation
		End If
		AddHandler note.FormClosed, AddressOf Me.OnStickyNoteClosed
		Me.StickyNotes.Add(note)
		note.Show()
	End Sub

	''' <summary>A note the user closes leaves the list.</summary>
	Private Sub OnStickyNoteClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
		Dim note As NoteControl = DirectCast(sender, NoteControl)
		RemoveHandler note.FormClosed, AddressOf Me.OnStickyNoteClosed
		Me.StickyNotes.Remove(note)
	End Sub

	''' <summary>Closes the sticky notes of the tasks.</summary>
	Public Sub CloseStickyNotes(ByVal taskGuids As IEnumerable(Of Guid))
		Dim ids As New HashSet(Of Guid)(taskGuids)
		For Each note As NoteControl In Me.StickyNotes.ToList()
			If TypeOf note.Tag Is Guid AndAlso ids.Contains(DirectCast(note.Tag, Guid)) Then note.Close()
		Next
	End Sub

	''' <summary>Closes every sticky note.</summary>
	Public Sub CloseAllStickyNotes()
		For Each note As NoteControl In Me.StickyNotes.ToList()
			note.Close()
		Next
	End Sub

	''' <summary>Hides or shows every sticky note (hidden notes stay open).</summary>
	Public Sub SetStickyNotesVisible(ByVal visible As Boolean)
		For Each note As NoteControl In Me.StickyNotes
			note.Visible = visible
		Next
	End Sub

	''' <summary>Keeps every sticky note above the other windows, or not.</summary>
	Public Sub SetStickyNotesTopMost(ByVal topMost As Boolean)
		For Each note As NoteControl In Me.StickyNotes
			note.TopMost = topMost
		Next
	End Sub

	''' <summary>
	''' What the options say to do with the notes of tasks just set done: close them, fade them,
	''' or keep them on top.
	''' </summary>
	Public Sub ApplyStickyNotesDone(ByVal taskGuids As IEnumerable(Of Guid))
		Dim ids As New HashSet(Of Guid)(taskGuids)
		Dim rule As Tellenia.eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone = AppContext.Settings.Options.StickyNotes.WhenTaskWithStickyNoteIsSetDone
		For Each note As NoteControl In Me.StickyNotes.ToList()
			If Not (TypeOf note.Tag Is Guid AndAlso ids.Contains(DirectCast(note.Tag, Guid))) Then Continue For
			Select Case rule
				Case Tellenia.eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone.CloseStickyNote
					note.Close()
				Case Tellenia.eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone.KeepStickyNoteAndFadeOut
					note.Opacity = Math.Min(note.Opacity, 0.5)
			End Select
		Next
	End Sub

End Class
