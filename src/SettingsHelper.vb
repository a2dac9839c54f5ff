''' <summary>
''' Works with settings on behalf of windows: batches of changes, window placements and dialogs
''' that remember what the user chose in them. Reached as AppContext.Settings.Helper,
''' AppContext.Settings.WindowPosManager, AppContext.Settings.Dialogs and AppContext.Settings.g.
''' </summary>
Friend Class SettingsHelper

	''' <summary>The lists whose sort order is kept in the settings.</summary>
	Public Enum eSettingsSortLists
		Attachments = 0
	End Enum

	Private Const CustomColorsKey As String = "Dialogs.CustomColors"

#Region " Sort lists "

	''' <summary>
	''' The sort order kept for the list: its columns, most important first, each ascending or
	''' descending. Columns the list view has no more are left out; an empty order when none is
	''' kept.
	''' </summary>
	Public Function aj(ByVal listView As ComponentOwl.BetterListView.BetterListView, ByVal list As eSettingsSortLists) As ComponentOwl.BetterListView.BetterListViewSortList
		ArgumentGuard.c(listView, NameOf(listView))
		Dim sortList As New ComponentOwl.BetterListView.BetterListViewSortList()
		Dim kept As String = AppContext.Settings.Store.GetValue(Of String)(SortListKey(list), False)
		If String.IsNullOrEmpty(kept) Then Return sortList
		For Each part As String In kept.Split(","c)
			Dim fields As String() = part.Split(":"c)
			Dim column As Integer
			If fields.Length <> 2 OrElse Not Integer.TryParse(fields(0), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, column) Then Continue For
			If column < 0 OrElse column >= listView.Columns.Count Then Continue For
			sortList.Add(column, fields(1) <> "0")
		Next
		Return sortList
	End Function

	''' <summary>Keeps the sort order of the list (read back by the function aj), as the user last sorted it.</summary>
	Public Sub aj(ByVal list As eSettingsSortLists, ByVal sortList As ComponentOwl.BetterListView.BetterListViewSortList)
		ArgumentGuard.c(sortList, NameOf(sortList))
		Dim parts As IEnumerable(Of String) = sortList.Select(Function(info) info.ColumnIndex.ToString(Globalization.CultureInfo.InvariantCulture) & ":" & If(info.Ascending, "1", "0"))
		AppContext.Settings.Store.SetValue(Of String)(SortListKey(list), String.Join(",", parts), False)
	End Sub

	Private Shared Function SortListKey(ByVal list As eSettingsSortLists) As String
		Return "SortLists." & list.ToString()
	End Function

#End Region

#Region " Batches "

	''' <summary>Starts a batch of changes; the settings file is written when it ends.</summary>
	Public Sub BeginUpdate()
		AppContext.Settings.Store.BeginUpdate()
	End Sub

	''' <summary>Ends a batch begun with BeginUpdate.</summary>
	Public Sub EndUpdate()
		AppContext.Settings.Store.EndUpdate()
	End Sub

#End Region

#Region " Window placements "

	''' <summary>
	''' Stores where the window is, its size in the normal state and its state.
	''' </summary>
	Public Sub a(ByVal placement As FormPlacement, ByVal form As Form)
		ArgumentGuard.c(placement, NameOf(placement))
		ArgumentGuard.c(form, NameOf(form))
		Dim bounds As Rectangle = If(form.WindowState = FormWindowState.Normal, form.Bounds, form.RestoreBounds)
		Me.BeginUpdate()
		Try
			placement.Location = bounds.Location
			placement.Size = bounds.Size
			placement.WindowState = form.WindowState
		Finally
			Me.EndUpdate()
		End Try
	End Sub

	''' <summary>The same as a: stores the window's placement.</summary>
	Public Sub StoreFormState(ByVal placement As FormPlacement, ByVal form As Form)
		Me.a(placement, form)
	End Sub

	''' <summary>The same as a: stores the window's placement.</summary>
	Public Sub SavePosSize(ByVal placement As FormPlacement, ByVal form As Form)
		Me.a(placement, form)
	End Sub

	''' <summary>
	''' Puts the window where its stored placement says: its location (when that is still on a
	''' screen), its size and its state, each only when asked for. A stored minimized state is
	''' restored as normal unless allowMinimized is True. A placement never stored changes
	''' nothing.
	''' </summary>
	Public Sub RestoreFormState(ByVal placement As FormPlacement, ByVal form As Form, ByVal restoreLocation As Boolean, ByVal restoreSize As Boolean, ByVal restoreWindowState As Boolean, ByVal allowMinimized As Boolean)
		ArgumentGuard.c(placement, NameOf(placement))
		ArgumentGuard.c(form, NameOf(form))
		Dim location As Point = placement.Location
		If location.X = FormPlacement.NotStored Then Return
		Dim size As Size = placement.Size
		If restoreSize AndAlso Not size.IsEmpty Then form.Size = size
		If restoreLocation Then
			Dim bounds As New Rectangle(location, form.Size)
			For Each display As Screen In Screen.AllScreens
				If display.WorkingArea.IntersectsWith(bounds) Then
					form.StartPosition = FormStartPosition.Manual
					form.Location = location
					Exit For
				End If
			Next
		End If
		If restoreWindowState Then
			Dim state As FormWindowState = placement.WindowState
			If state = FormWindowState.Minimized AndAlso Not allowMinimized Then state = FormWindowState.Normal
			form.WindowState = state
		End If
	End Sub

	''' <summary>The same as RestoreFormState.</summary>
	Public Sub LoadPosSize(ByVal placement As FormPlacement, ByVal form As Form, ByVal restoreLocation As Boolean, ByVal restoreSize As Boolean, ByVal restoreWindowState As Boolean, ByVal allowMinimized As Boolean)
		Me.RestoreFormState(placement, form, restoreLocation, restoreSize, restoreWindowState, allowMinimized)
	End Sub

	''' <summary>Centers the window over its owner (see d).</summary>
	Public Sub c(ByVal form As Form)
		ArgumentGuard.c(form, NameOf(form))
		Me.d(form, form.Owner)
	End Sub

	''' <summary>
	''' Centers the window over the parent window, or over the screen when there is no parent,
	''' keeping it inside the working area of that screen.
	''' </summary>
	Public Sub d(ByVal form As Form, ByVal parent As Form)
		ArgumentGuard.c(form, NameOf(form))
		Dim around As Rectangle
		Dim area As Rectangle
		If parent Is Nothing Then
			area = Screen.FromControl(form).WorkingArea
			around = area
		Else
			area = Screen.FromControl(parent).WorkingArea
			around = parent.Bounds
		End If
		Dim x As Integer = around.Left + (around.Width - form.Width) \ 2
		Dim y As Integer = around.Top + (around.Height - form.Height) \ 2
		x = Math.Max(area.Left, Math.Min(x, area.Right - form.Width))
		y = Math.Max(area.Top, Math.Min(y, area.Bottom - form.Height))
		form.StartPosition = FormStartPosition.Manual
		form.Location = New Point(x, y)
	End Sub

#End Region

#Region " Dialogs "

	''' <summary>
	''' Shows the dialog modally over the owner and returns how it was closed. A color dialog
	''' starts with the custom colors kept in the settings, and keeps them again when closed with
	''' OK.
	''' </summary>
	Public Function ShowModal(ByVal owner As IWin32Window, ByVal dialog As CommonDialog) As DialogResult
		ArgumentGuard.c(dialog, NameOf(dialog))
		Dim colorDialog As ColorDialog = TryCast(dialog, ColorDialog)
		If colorDialog IsNot Nothing Then
			Dim kept As String = AppContext.Settings.Store.GetValue(Of String)(CustomColorsKey, False)
			If Not String.IsNullOrEmpty(kept) Then
				colorDialog.CustomColors = Array.ConvertAll(kept.Split(","c), Function(part) Integer.Parse(part, Globalization.CultureInfo.InvariantCulture))
			End If
		End If
		Dim result As DialogResult = dialog.ShowDialog(owner)
		If colorDialog IsNot Nothing AndAlso result = DialogResult.OK Then
			Dim colors As String = String.Join(",", Array.ConvertAll(colorDialog.CustomColors, Function(color) color.ToString(Globalization.CultureInfo.InvariantCulture)))
			AppContext.Settings.Store.SetValue(Of String)(CustomColorsKey, colors, False)
		End If
		Return result
	End Function

	''' <summary>Shows the color dialog over the owner (see ShowModal).</summary>
	Public Function i(ByVal owner As IWin32Window, ByVal dialog As ColorDialog) As DialogResult
		Return Me.ShowModal(owner, dialog)
	End Function

#End Region

End Class
