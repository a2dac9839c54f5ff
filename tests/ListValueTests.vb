''' <summary>
''' The values tasks carry (here contexts) in an open database: the delete dialog remembers the
''' choice to set no value, and a deletion can be undone and redone.
''' </summary>
Public Class ListValueTests
	Implements IDisposable

	''' <summary>
	''' Each instance gets a folder of its own under the temp path, named with a fresh Guid, so no
	''' two runs share files; Dispose deletes it with everything in it.
	''' </summary>
	Private ReadOnly _folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "values-" & Guid.NewGuid().ToString("N"))
	Private ReadOnly _first As ContextInfo
	Private ReadOnly _second As ContextInfo

	''' <summary>
	''' xUnit builds a new instance for every test, so each test starts on a newly created database
	''' holding just two contexts: _first is the one the tests delete, _second the one offered in
	''' its place.
	''' </summary>
	Public Sub New()
		SettingsStore.Folder = Me._folder
		DataAccess.DbManager.Create()
		Me._first = Me.AddContext("home")
		Me._second = Me.AddContext("office")
	End Sub

	''' <summary>
	''' The database is closed before its folder is deleted, and SettingsStore.Folder is reset to
	''' Nothing so nothing later keeps pointing at the removed folder.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		DataAccess.DbManager.Close()
		SettingsStore.Folder = Nothing
		If IO.Directory.Exists(Me._folder) Then IO.Directory.Delete(Me._folder, True)
	End Sub

	''' <summary>
	''' The context is created through the open handle, named, then stored through the model with no
	''' state flags; the returned object is the one whose Guid the tests use.
	''' </summary>
	Private Function AddContext(ByVal name As String) As ContextInfo
		Dim context As ContextInfo = DataAccess.DbManager.Handle.Contexts.CreateItem()
		context.Name = name
		DataModels.ModelContexts.ApplyToItem(context, TaskStateFlags.None)
		Return context
	End Function

	''' <summary>
	''' Depth-first search through the nested controls: returns the first DefaultValueComboBox in
	''' control order, or Nothing when the tree holds none.
	''' </summary>
	Private Shared Function FindCombo(ByVal parent As Windows.Forms.Control) As DefaultValueComboBox
		For Each child As Windows.Forms.Control In parent.Controls
			If TypeOf child Is DefaultValueComboBox Then Return DirectCast(child, DefaultValueComboBox)
			Dim found As DefaultValueComboBox = FindCombo(child)
			If found IsNot Nothing Then Return found
		Next
		Return Nothing
	End Function

	<Fact>
	Public Sub DeleteDialogOffersTheOtherValuesAndStartsOnTheDefault()
		' The remembered choice for contexts is set off first, since the settings are shared and
		' an earlier test may have set it.
		AppContext.Settings.Storage.Behavior.FromDeleteSetToEmptyValue(Tellenia.frmSelectNewValueFromCombo_eComboType.Context) = False
		Dim offered As List(Of Guid?) = Nothing
		Using dialog As New DeleteValueDialog()
			dialog.DeletedValues = {Me._first.Guid}
			dialog.DefaultValue = New BarItemTag(New Guid?(Me._second.Guid))
			' The handler runs once the dialog is on screen: it reads the combo's items, then
			' setting DialogResult to OK closes the modal dialog, so ShowDeleteDialog returns OK.
			AddHandler dialog.Shown, Sub(sender, e)
				                         offered = FindCombo(dialog).Items.Cast(Of BarItemTag)().Select(Function(tag) tag.Id).ToList()
				                         dialog.DialogResult = Windows.Forms.DialogResult.OK
			                         End Sub
			Xunit.Assert.Equal(Windows.Forms.DialogResult.OK, dialog.ShowDeleteDialog(Nothing, Tellenia.frmSelectNewValueFromCombo_eComboType.Context))
			Xunit.Assert.Equal(Me._second.Guid, dialog.NewValue.Id.Value)
		End Using
		' The first offered entry carries no Guid, the choice to set no value; the other context
		' is offered and the deleted one is not.
		Xunit.Assert.False(offered(0).HasValue)
		Xunit.Assert.Contains(New Guid?(Me._second.Guid), offered)
		Xunit.Assert.DoesNotContain(New Guid?(Me._first.Guid), offered)
	End Sub

	<Fact>
	Public Sub DeleteDialogRemembersTheChoiceToSetNoValue()
		AppContext.Settings.Storage.Behavior.FromDeleteSetToEmptyValue(Tellenia.frmSelectNewValueFromCombo_eComboType.Context) = False
		Using dialog As New DeleteValueDialog()
			dialog.DeletedValues = {Me._first.Guid}
			dialog.DefaultValue = New BarItemTag(New Guid?(Me._second.Guid))
			AddHandler dialog.Shown, Sub(sender, e)
				                         ' Find with True also searches nested controls, so the
				                         ' check box is found wherever the dialog places it.
				                         dialog.Controls.Find("uiInputRemember", True).OfType(Of Windows.Forms.CheckBox)().First().Checked = True
				                         dialog.DialogResult = Windows.Forms.DialogResult.OK
			                         End Sub
			dialog.ShowDeleteDialog(Nothing, Tellenia.frmSelectNewValueFromCombo_eComboType.Context)
		End Using
		Xunit.Assert.True(AppContext.Settings.Storage.Behavior.FromDeleteSetToEmptyValue(Tellenia.frmSelectNewValueFromCombo_eComboType.Context))
	End Sub

	<Fact>
	Public Sub UndoTakesBackADeletionAndRedoMakesItAgain()
		' The deletion is recorded by ModelManager: after Undo the context is found again by its
		' Guid, after Redo it is gone.
		DataModels.ModelContexts.DeleteItems({Me._first.Guid}, Nothing)
		Xunit.Assert.True(DataModels.ModelManager.CanUndo)
		DataModels.ModelManager.Undo()
		Xunit.Assert.NotNull(DataModels.ModelContexts.FindById(Me._first.Guid))
		Xunit.Assert.True(DataModels.ModelManager.CanRedo)
		DataModels.ModelManager.Redo()
		Xunit.Assert.Null(DataModels.ModelContexts.FindById(Me._first.Guid))
	End Sub

End Class
