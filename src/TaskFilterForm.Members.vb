''' <summary>
''' The filter dialog's helpers the other parts call: the date condition chosen in a combo, the
''' controls that follow a date condition, and the position a list value is kept at.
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

End Class
