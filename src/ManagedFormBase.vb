Imports System.Reflection

''' <summary>
''' The base of the dialog that manages the values of a list (types, contexts, saved filters):
''' a list view of the values with Add, Edit and Delete. The dialog sets the list model
''' (<see cref="mKupaTagova"/>) and its controls (the __ fields) before <see cref="ShowByType"/>.
''' The model is used through the members the list models offer: GetListFiller().CreateList to
''' list the values, GetById to read one, ApplyToItem to save one, DeleteItems to delete some
''' (with the replacement chosen in the delete dialog), and the ItemsChanged event, on which the
''' list is loaded again.
''' </summary>
Friend Class ManagedFormBase
	Inherits DevExpress.XtraEditors.XtraForm

	Protected WithEvents __lvList As AttachmentListView
	Protected WithEvents __btnAdd As ActionButton
	Protected WithEvents __btnEdit As ActionButton
	Protected WithEvents __btnDelete As ActionButton
	Protected WithEvents __btnMoveUp As ActionButton
	Protected WithEvents __btnMoveDown As ActionButton
	Protected WithEvents __btnColor As ActionButton
	Protected WithEvents __btnClose As ActionButton
	Protected WithEvents __chkUseColors As CheckBox
	Protected WithEvents __cmbColoringMode As DefaultValueComboBox
	''' <summary>The combo of the list's default value; Nothing for lists without one.</summary>
	Protected __cmbCombo1 As DefaultValueComboBox

	''' <summary>The list model whose values are managed.</summary>
	Protected mKupaTagova As Object
	''' <summary>Which values a deleted value's tasks get instead (the delete dialog's list).</summary>
	Protected mComboType As Tellenia.frmSelectNewValueFromCombo_eComboType
	''' <summary>Whether the dialog was given its list type.</summary>
	Protected mListTypeSet As Boolean
	''' <summary>Whether the colour controls show.</summary>
	Protected mShowColorColumn As Boolean = True
	''' <summary>The kind of value edited, for the simple editors.</summary>
	Protected mStaticType As Tellenia.Stdlw.eSimpleAddEditType

	Private _changedHandler As [Delegate]
	Private _changedEvent As EventInfo

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' When True, the sizable dialog shows the diagonal resize cursor over its bottom-right corner,
	''' where the size grip is.
	''' </summary>
	Public Property ShowCorrectResizeCursor As Boolean

	Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
		MyBase.OnMouseMove(e)
		If Not Me.ShowCorrectResizeCursor Then Return
		Const cornerSize As Integer = 16
		Dim sizable As Boolean = Me.FormBorderStyle = FormBorderStyle.Sizable OrElse Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
		Dim inCorner As Boolean = e.X >= Me.ClientSize.Width - cornerSize AndAlso e.Y >= Me.ClientSize.Height - cornerSize
		Me.Cursor = If(sizable AndAlso inCorner, Cursors.SizeNWSE, Cursors.Default)
	End Sub

	''' <summary>
	''' Lists the values of the model and shows the dialog over the owner; while it shows, changes
	''' of the model are listed at once.
	''' </summary>
	Public Sub ShowByType(ByVal owner As Form)
		If Me.__chkUseColors IsNot Nothing Then Me.__chkUseColors.Visible = Me.mShowColorColumn
		If Me.__btnColor IsNot Nothing Then Me.__btnColor.Visible = Me.mShowColorColumn
		If Me.__cmbColoringMode IsNot Nothing Then Me.__cmbColoringMode.Visible = Me.mShowColorColumn
		Me.LoadValueEditor(Me, Nothing)
		Me.WatchModel(True)
		Try
			Me.ShowDialog(owner)
		Finally
			Me.WatchModel(False)
		End Try
	End Sub

	''' <summary>Lists the values of the model in the list view (again, after a change of the model).</summary>
	Protected Overridable Sub LoadValueEditor(ByVal sender As Object, ByVal changes As ChangeSet3)
		If Me.__lvList Is Nothing OrElse Me.mKupaTagova Is Nothing Then Return
		Dim selected As Guid? = Me.SelectedIds().Cast(Of Guid?)().FirstOrDefault()
		Me.__lvList.BeginUpdate()
		Try
			Me.__lvList.Items.Clear()
			Me.mKupaTagova.GetListFiller().CreateList(Me.__lvList, New Guid() {})
		Finally
			Me.__lvList.EndUpdate()
		End Try
		If selected.HasValue Then Me.__lvList.r(selected.Value)
		Me.UpdateButtons()
	End Sub

	''' <summary>Makes the dialog that adds or edits one value.</summary>
	Protected Overridable Function CreateListEditor() As DesignerFormBase
		Return New DesignerFormBase()
	End Function

	''' <summary>
	''' The default value to keep when the values with the given ids are deleted: the chosen
	''' default, or no value when the default is among them.
	''' </summary>
	Protected Overridable Function GetValidDefaultValue(ByVal itemIdsToBeAdded As List(Of Guid)) As BarItemTag
		Dim emptyId As Guid? = Nothing
		If Me.__cmbCombo1 Is Nothing Then Return New BarItemTag(emptyId)
		Dim selected As BarItemTag = Me.__cmbCombo1.GetSelected()
		If selected.Id.HasValue AndAlso itemIdsToBeAdded.Contains(selected.Id.Value) Then Return New BarItemTag(emptyId)
		Return selected
	End Function

	''' <summary>The ids of the chosen values, in list order.</summary>
	Protected Function SelectedIds() As List(Of Guid)
		Dim ids As New List(Of Guid)
		If Me.__lvList Is Nothing Then Return ids
		For Each item As ListViewItem In Me.__lvList.SelectedItems
			Dim id As Guid = AttachmentListView.d(TryCast(item, ComponentOwl.BetterListView.BetterListViewItem))
			If id <> Guid.Empty Then ids.Add(id)
		Next
		Return ids
	End Function

	Private Sub UpdateButtons()
		Dim count As Integer = If(Me.__lvList Is Nothing, 0, Me.__lvList.SelectedItems.Count)
		If Me.__btnEdit IsNot Nothing Then Me.__btnEdit.Enabled = count = 1
		If Me.__btnDelete IsNot Nothing Then Me.__btnDelete.Enabled = count > 0
	End Sub

	''' <summary>Starts or stops listing the values again on the model's ItemsChanged.</summary>
	Private Sub WatchModel(ByVal watch As Boolean)
		If watch Then
			If Me.mKupaTagova Is Nothing Then Return
			Me._changedEvent = Me.mKupaTagova.GetType().GetEvent("ItemsChanged")
			If Me._changedEvent Is Nothing Then Return
			Dim handler As MethodInfo = GetType(ManagedFormBase).GetMethod(NameOf(Me.OnModelChanged), BindingFlags.Instance Or BindingFlags.NonPublic)
			Me._changedHandler = [Delegate].CreateDelegate(Me._changedEvent.EventHandlerType, Me, handler)
			Me._changedEvent.AddEventHandler(Me.mKupaTagova, Me._changedHandler)
		ElseIf Me._changedEvent IsNot Nothing Then
			Me._changedEvent.RemoveEventHandler(Me.mKupaTagova, Me._changedHandler)
			Me._changedEvent = Nothing
			Me._changedHandler = Nothing
		End If
	End Sub

	Private Sub OnModelChanged(ByVal sender As Object, ByVal changes As EventArgs)
		If Me.IsDisposed Then Return
		Me.LoadValueEditor(sender, TryCast(changes, ChangeSet3))
	End Sub

	Private Sub OnSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles __lvList.SelectedIndexChanged
		Me.UpdateButtons()
	End Sub

	''' <summary>Adds a value made in the list's editor.</summary>
	Private Sub OnAddClick(ByVal sender As Object, ByVal e As EventArgs) Handles __btnAdd.Click
		Me.EditValue(Nothing)
	End Sub

	''' <summary>Edits the chosen value in the list's editor.</summary>
	Private Sub OnEditClick(ByVal sender As Object, ByVal e As EventArgs) Handles __btnEdit.Click, __lvList.DoubleClick
		Dim ids As List(Of Guid) = Me.SelectedIds()
		If ids.Count <> 1 OrElse Me.mKupaTagova Is Nothing Then Return
		Me.EditValue(Me.mKupaTagova.GetById(ids(0)))
	End Sub

	''' <summary>
	''' Adds a value (item Nothing) or edits one in the list's editor; a list without an editor of
	''' its own (types, contexts) has values that are names, asked for in an input box.
	''' </summary>
	Private Sub EditValue(ByVal item As Object)
		If Me.mKupaTagova Is Nothing Then Return
		Using editor As DesignerFormBase = Me.CreateListEditor()
			If editor.GetType() Is GetType(DesignerFormBase) Then
				Dim name As String = Microsoft.VisualBasic.Interaction.InputBox("Name:", Me.Text, If(item Is Nothing, String.Empty, CStr(item.Name)))
				If String.IsNullOrWhiteSpace(name) Then Return
				If item Is Nothing Then item = Me.mKupaTagova.DbTable.CreateEntity()
				item.Name = name.Trim()
				Me.mKupaTagova.ApplyToItem(item, 0)
			Else
				If editor.EditItem(Me, item) <> DialogResult.OK OrElse editor.ItemFilter Is Nothing Then Return
				Me.mKupaTagova.ApplyToItem(editor.ItemFilter, 0)
			End If
		End Using
		Me.LoadValueEditor(Me, Nothing)
	End Sub

	''' <summary>
	''' Deletes the chosen values. For a list whose values tasks carry, the delete dialog first
	''' asks which value those tasks get instead.
	''' </summary>
	Private Sub OnDeleteClick(ByVal sender As Object, ByVal e As EventArgs) Handles __btnDelete.Click
		Dim ids As List(Of Guid) = Me.SelectedIds()
		If ids.Count = 0 OrElse Me.mKupaTagova Is Nothing Then Return
		Dim replacement As Guid? = Nothing
		If Me.__cmbCombo1 IsNot Nothing Then
			Dim dialog As Object = New DeleteValueDialog()
			Try
				dialog.DeletedValues = ids.ToArray()
				dialog.DefaultValue = Me.GetValidDefaultValue(ids)
				If dialog.ShowDeleteDialog(Me, Me.mComboType) <> DialogResult.OK Then Return
				replacement = CType(dialog.NewValue, BarItemTag).Id
			Finally
				CType(dialog, IDisposable).Dispose()
			End Try
			Me.__cmbCombo1.SetSelectedValue(Me.GetValidDefaultValue(ids))
		End If
		Me.mKupaTagova.DeleteItems(ids, replacement)
		Me.LoadValueEditor(Me, Nothing)
	End Sub

End Class
