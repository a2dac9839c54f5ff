''' <summary>
''' The base of the dialogs that add or edit one item of a managed list (a saved filter, a type,
''' a context). <see cref="EditItem"/> shows the dialog for a new item (made by
''' <see cref="CreateItemFilter"/>) or for an existing one (<see cref="ItemEdit"/> is then True);
''' OK closes it only when <see cref="CanBeClosed"/> agrees, and the edited item is then in
''' <see cref="ItemFilter"/> for the list to save.
''' </summary>
Friend Class DesignerFormBase
	Inherits DevExpress.XtraEditors.XtraForm

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>The filter edited (its state); Nothing for a dialog that edits no filter.</summary>
	Public Property ItemFilter As FilterState

	''' <summary>True when an existing item is edited, False when a new one is added.</summary>
	Public Property ItemEdit As Boolean

	''' <summary>
	''' True when the dialog picks values to leave out of lists rather than criteria, so choosing
	''' no criterion needs no confirmation.
	''' </summary>
	Public Property ItemExcludeItemsFromLists As Boolean

	''' <summary>
	''' Shows the dialog over the owner for the item given, or for a new item when it is Nothing,
	''' and returns how it was closed.
	''' </summary>
	Public Function EditItem(ByVal owner As IWin32Window, ByVal item As Object) As DialogResult
		Me.ItemEdit = item IsNot Nothing
		If Me.ItemEdit Then
			Me.ItemFilter = TryCast(item, FilterState)
		Else
			Me.CreateItemFilter()
		End If
		Return Me.ShowDialog(owner)
	End Function

	''' <summary>Makes the new item to be added; the dialogs set <see cref="ItemFilter"/> to it.</summary>
	Protected Overridable Sub CreateItemFilter()
		Me.ItemFilter = Nothing
	End Sub

	''' <summary>Whether the entries are complete so OK may close the dialog; the dialogs tell the user what is missing.</summary>
	Protected Overridable Function CanBeClosed() As Boolean
		Return True
	End Function

	''' <summary>Keeps the dialog open when it is closed with OK and <see cref="CanBeClosed"/> refuses.</summary>
	Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
		If Me.DialogResult = DialogResult.OK AndAlso Not e.Cancel AndAlso Not Me.CanBeClosed() Then
			e.Cancel = True
			Me.DialogResult = DialogResult.None
		End If
		MyBase.OnFormClosing(e)
	End Sub

	''' <summary>
	''' Shows in the label the names of the chosen values of a list, in the order of their
	''' positions (the dictionary's values): the name the tag carries, or else the name the list
	''' model gives for its id (its GetByGuid).
	''' </summary>
	Protected Sub UpdateSelectedFilterItems(ByVal model As Object, ByVal items As Dictionary(Of BarItemTag, Integer), ByVal label As Label)
		If label Is Nothing Then Return
		If items Is Nothing OrElse items.Count = 0 Then
			label.Text = String.Empty
			Return
		End If
		Dim names As New List(Of String)
		For Each entry As KeyValuePair(Of BarItemTag, Integer) In items.OrderBy(Function(pair) pair.Value)
			Dim name As String = entry.Key.Name
			If String.IsNullOrEmpty(name) AndAlso entry.Key.Id.HasValue AndAlso model IsNot Nothing Then
				name = CStr(model.GetByGuid(entry.Key.Id.Value))
			End If
			If Not String.IsNullOrEmpty(name) Then names.Add(name)
		Next
		label.Text = String.Join(", ", names)
	End Sub

	''' <summary>The same as <see cref="UpdateSelectedFilterItems"/>.</summary>
	Protected Sub UpdateListChecklist(ByVal model As Object, ByVal items As Dictionary(Of BarItemTag, Integer), ByVal label As Label)
		Me.UpdateSelectedFilterItems(model, items, label)
	End Sub

End Class
