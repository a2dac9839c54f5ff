''' <summary>
''' The filter dialog's helpers the other parts call: the date condition chosen in a combo, the
''' controls that follow a date condition, and the position a list value is kept at. Also the
''' dialog's showing and keeping of the filter: on Load the filter (ItemFilter) goes onto the
''' screen through the Transfer*ToControl methods, on an accepted OK the screen goes back into it
''' through the Transfer methods; a checked criterion shows its comparison and value.
''' </summary>
Partial Friend Class TaskFilterForm

	''' <summary>The due or start date condition chosen in the combo.</summary>
	Private Function SelectedDateType(ByVal combo As DefaultValueComboBox) As FilterDataDatetimeValue2.eDateType
		Return Me.ComboToDate(combo)
	End Function

	''' <summary>The completion date condition chosen in the combo.</summary>
	Private Function SelectedCompletionDateType(ByVal combo As DefaultValueComboBox) As FilterDataDatetimeValue2.eDateType
		Return Me.ComboToCompletionDate(combo)
	End Function

	''' <summary>The date picker and its presets show only while the condition compares with a date.</summary>
	Private Sub ShowDateControls(ByVal relevant As Boolean, ByVal picker As Control, ByVal presets As Control)
		picker.Visible = relevant
		presets.Visible = relevant
		Me.UpdateExpiredDatesOption()
		Me.UpdateUnspecifiedDatesOption()
	End Sub

	Private Sub UpdateDueDateControls()
		Me.ShowDateControls(Me.cmbDueDateComparison.Visible AndAlso FilterModel.IsValueRelevant(Me.SelectedDateType(Me.cmbDueDateComparison)), Me.dtpDueDate, Me.btnDueDatePresets)
	End Sub

	Private Sub UpdateStartDateControls()
		Me.ShowDateControls(Me.cmbStartDateComparison.Visible AndAlso FilterModel.IsValueRelevant(Me.SelectedDateType(Me.cmbStartDateComparison)), Me.dtpStartDate, Me.btnStartDatePresets)
	End Sub

	Private Sub UpdateCompletionDateControls()
		Me.ShowDateControls(Me.cmbCompletionDateComparison.Visible AndAlso FilterModel.IsValueRelevant(Me.SelectedCompletionDateType(Me.cmbCompletionDateComparison)), Me.dtpCompletionDate, Me.btnCompletionDatePresets)
	End Sub

	Private Sub UpdateCreationDateControls()
		Me.ShowDateControls(Me.cmbCreationDateComparison.Visible AndAlso FilterModel.IsValueRelevant(Me.ComboToCreationDate(Me.cmbCreationDateComparison)), Me.dtpCreationDate, Me.btnCreationDatePresets)
	End Sub

	''' <summary>
	''' The number kept for a chosen list value: its position in the list, by which the chosen values
	''' are listed in the label (as for the values a filter is loaded with).
	''' </summary>
	Private Function GetNumberOfItemsUsingListElement(ByVal model As FilterModel2, ByVal item As BarItemTag) As Integer
		Return Me.GetFilterItemPosition(model, item)
	End Function

#Region " Showing and keeping the filter "

	''' <summary>The lists of chosen values and the menu they are chosen from.</summary>
	Private Sub EnsureListState()
		If Me._optionCountsFirst Is Nothing Then Me._optionCountsFirst = New Dictionary(Of BarItemTag, Integer)
		If Me._optionCountsSecond Is Nothing Then Me._optionCountsSecond = New Dictionary(Of BarItemTag, Integer)
		If Me._optionCountsThird Is Nothing Then Me._optionCountsThird = New Dictionary(Of BarItemTag, Integer)
		If Me._optionCountsFourth Is Nothing Then Me._optionCountsFourth = New Dictionary(Of BarItemTag, Integer)
		If Me._listContextMenu Is Nothing Then Me._listContextMenu = New ContextMenuStrip(Me.components)
	End Sub

	''' <summary>
	''' Shows the filter being edited (ItemFilter): the header for a new or an edited filter, the
	''' criteria the filter can keep (those whose task column the edition offers), the name and
	''' the criteria of the filter.
	''' </summary>
	Private Sub OnFilterFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
		Me.EnsureListState()
		Me.UpdateEditMode()
		Dim features As FeatureManager = AppServices.FeatureManager
		Me.PP_DueDate.Visible = features.IsColumnAvailable(TaskColumns.eColumns.DueDate)
		Me.PP_StartDate.Visible = features.IsColumnAvailable(TaskColumns.eColumns.StartDate)
		Me.PP_CompletionDate.Visible = features.IsColumnAvailable(TaskColumns.eColumns.CompletionDate)
		Me.PP_CreationDate.Visible = features.IsColumnAvailable(TaskColumns.eColumns.CreationDate)
		Me.PP_Recurrence.Visible = features.IsColumnAvailable(TaskColumns.eColumns.Recurrence)
		Me.PP_PercentDone.Visible = features.IsColumnAvailable(TaskColumns.eColumns.PercentDone)
		Me.PP_TimeEstimate.Visible = features.IsColumnAvailable(TaskColumns.eColumns.TimeEstimate)
		Me.PP_TimeLeft.Visible = features.IsColumnAvailable(TaskColumns.eColumns.TimeLeft)
		Me.PP_TimeSpent.Visible = features.IsColumnAvailable(TaskColumns.eColumns.TimeSpent)
		Me.PP_Context.Visible = features.IsColumnAvailable(TaskColumns.eColumns.Context)
		Me.PP_AssignedTo.Visible = features.IsColumnAvailable(TaskColumns.eColumns.AssignedTo)
		' A saved filter keeps none of these criteria, so they are not offered.
		Me.PP_Done.Visible = False
		Me.PP_Status.Visible = False
		Me.PP_Type.Visible = False
		Me.PP_Priority.Visible = False

		For Each combo As DefaultValueComboBox In New DefaultValueComboBox() {Me.cmbDueDateComparison, Me.cmbStartDateComparison, Me.cmbCompletionDateComparison, Me.cmbCreationDateComparison,
				Me.cmbPercentDoneComparison, Me.cmbTimeEstimateComparison, Me.cmbTimeLeftComparison, Me.cmbTimeSpentComparison}
			If combo.SelectedIndex < 0 AndAlso combo.Items.Count > 0 Then combo.SelectedIndex = 0
		Next
		If Me.cmbRecurrence.SelectedIndex < 0 Then Me.cmbRecurrence.SelectedIndex = 0

		If Me.ItemFilter IsNot Nothing Then
			Me.txtName.Text = Me.ItemFilter.Name
			Me.TransferStartDateToControl()
			Me.TransferDueDateToControl()
			Me.TransferCompletionDateToControl()
			Me.TransferCreationDateToControl()
			Me.TransferIncludeItemsWithExpiredDatesToControl()
			Me.TransferContextToControl()
			Me.TransferContactToControl()
			Me.TransferPercentDoneToControl()
			Me.TransferTimeEstimateToControl()
			Me.TransferTimeLeftToControl()
			Me.TransferTimeSpentToControl()
			Me.TransferRecurrenceToControl()
			Me.TransferHideItemsFromListsToControl()
		End If
		Me.ShowCriterionControls()
	End Sub

	''' <summary>Once OK is accepted (CanBeClosed), the name and criteria on the screen go into ItemFilter.</summary>
	Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
		MyBase.OnFormClosing(e)
		If e.Cancel OrElse Me.DialogResult <> DialogResult.OK OrElse Me.ItemFilter Is Nothing Then Return
		Me.EnsureListState()
		Me.ItemFilter.Name = Me.txtName.Text
		Me.TransferStartDate()
		Me.TransferDueDate()
		Me.TransferCompletionDate()
		Me.TransferCreationDate()
		Me.TransferIncludeItemsWithExpiredDates()
		Me.TransferContextFromControl()
		Me.TransferContact()
		Me.TransferPercentDone()
		Me.TransferTimeEstimate()
		Me.TransferTimeLeft()
		Me.TransferTimeSpent()
		Me.TransferRecurrence()
		Me.TransferHideItemsFromLists()
	End Sub

	''' <summary>The chosen contexts into the filter (the counterpart of TransferContextToControl).</summary>
	Private Sub TransferContextFromControl()
		Me.ItemFilter.ContextActive = Me.chkContext.Checked
		If Me.ItemFilter.ContextActive Then Me.ItemFilter.Context.Guids = New HashSet(Of BarItemTag)(Me._optionCountsThird.Keys)
	End Sub

	''' <summary>A checked criterion shows its comparison and value; an unchecked one hides them.</summary>
	Private Sub OnCriterionCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDueDate.CheckedChanged, chkStartDate.CheckedChanged, chkCompletionDate.CheckedChanged,
			chkCreationDate.CheckedChanged, chkPercentDone.CheckedChanged, chkTimeEstimate.CheckedChanged, chkTimeLeft.CheckedChanged, chkTimeSpent.CheckedChanged,
			chkRecurrence.CheckedChanged, chkContext.CheckedChanged, chkAssignedTo.CheckedChanged
		Me.ShowCriterionControls()
	End Sub

	Private Sub ShowCriterionControls()
		Me.cmbDueDateComparison.Visible = Me.chkDueDate.Checked
		Me.cmbStartDateComparison.Visible = Me.chkStartDate.Checked
		Me.cmbCompletionDateComparison.Visible = Me.chkCompletionDate.Checked
		Me.cmbCreationDateComparison.Visible = Me.chkCreationDate.Checked
		Me.cmbPercentDoneComparison.Visible = Me.chkPercentDone.Checked
		Me.ncmbPercentDone.Visible = Me.chkPercentDone.Checked
		Me.lblPercent.Visible = Me.chkPercentDone.Checked
		Me.cmbTimeEstimateComparison.Visible = Me.chkTimeEstimate.Checked
		Me.tboxTimeEstimate.Visible = Me.chkTimeEstimate.Checked
		Me.cmbTimeLeftComparison.Visible = Me.chkTimeLeft.Checked
		Me.tboxTimeLeft.Visible = Me.chkTimeLeft.Checked
		Me.cmbTimeSpentComparison.Visible = Me.chkTimeSpent.Checked
		Me.tboxTimeSpent.Visible = Me.chkTimeSpent.Checked
		Me.cmbRecurrence.Visible = Me.chkRecurrence.Checked
		Me.btnSelectContexts.Visible = Me.chkContext.Checked
		Me.lblSelectedContexts.Visible = Me.chkContext.Checked
		Me.btnSelectContacts.Visible = Me.chkAssignedTo.Checked
		Me.lblSelectedContacts.Visible = Me.chkAssignedTo.Checked
		Me.UpdateDueDateControls()
		Me.UpdateStartDateControls()
		Me.UpdateCompletionDateControls()
		Me.UpdateCreationDateControls()
	End Sub

	''' <summary>Opens the menu of contexts to choose from.</summary>
	Private Sub OnSelectContextsClicked(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectContexts.Click
		Me.EnsureListState()
		Me.ShowListContextMenu(eListType.ModelContexts, DataModels.ModelContexts, Me._optionCountsThird, Me.btnSelectContexts)
	End Sub

	''' <summary>Opens the menu of contacts to choose from.</summary>
	Private Sub OnSelectContactsClicked(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectContacts.Click
		Me.EnsureListState()
		Me.ShowListContextMenu(eListType.ModelContacts, DataModels.ModelContacts, Me._optionCountsSecond, Me.btnSelectContacts)
	End Sub

#End Region

End Class
