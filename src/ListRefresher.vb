''' <summary>
''' Shows the wait cursor while a long piece of work runs. Each start (a, BeginUpdate,
''' DoWaitCursor, DoHourGlassCursor) is paired with an end (c, EndUpdate, DoNormalCursor); the
''' normal cursor comes back when the last pair ends.
''' </summary>
Friend Module ListRefresher

	Private _depth As Integer
	Private _allWindows As Boolean

	''' <summary>
	''' Starts showing the wait cursor: over every window of the program when allWindows is True,
	''' otherwise as the current cursor.
	''' </summary>
	Public Sub a(ByVal allWindows As Boolean)
		_depth += 1
		If allWindows Then
			_allWindows = True
			Application.UseWaitCursor = True
		End If
		Cursor.Current = Cursors.WaitCursor
	End Sub

	''' <summary>Ends one start of the wait cursor.</summary>
	Public Sub c()
		If _depth > 0 Then _depth -= 1
		If _depth > 0 Then Return
		If _allWindows Then
			_allWindows = False
			Application.UseWaitCursor = False
		End If
		Cursor.Current = Cursors.Default
	End Sub

	''' <summary>The same as <see cref="a"/>.</summary>
	Public Sub BeginUpdate(ByVal allWindows As Boolean)
		a(allWindows)
	End Sub

	''' <summary>The same as <see cref="c"/>.</summary>
	Public Sub EndUpdate()
		c()
	End Sub

	''' <summary>The same as <see cref="a"/>.</summary>
	Public Sub DoWaitCursor(ByVal allWindows As Boolean)
		a(allWindows)
	End Sub

	''' <summary>Starts showing the wait cursor as the current cursor.</summary>
	Public Sub DoHourGlassCursor()
		a(False)
	End Sub

	''' <summary>The same as <see cref="c"/>.</summary>
	Public Sub DoNormalCursor()
		c()
	End Sub

End Module
