Imports Tellenia.Stdlw
Imports Tellenia.Stdlw.Filters
Imports Tellenia.Utils

Partial Friend Class OptionsForm
	Inherits OptionsFormBase

	''' <summary>
	''' The units work amounts (time estimates, time spent) can be shown in, largest unit first
	''' counted up to: the unit, whether a day counts as a work day (Nothing where days do not
	''' apply) and the text shown.
	''' </summary>
	Private Shared ReadOnly WorkAmountUnits As Tuple(Of TimeSpanUnit, Boolean?, String)() = {
		New Tuple(Of TimeSpanUnit, Boolean?, String)(TimeSpanUnit.Minute, Nothing, "Minutes"),
		New Tuple(Of TimeSpanUnit, Boolean?, String)(TimeSpanUnit.Hour, Nothing, "Hours"),
		New Tuple(Of TimeSpanUnit, Boolean?, String)(TimeSpanUnit.Day, False, "Days (24 hours)"),
		New Tuple(Of TimeSpanUnit, Boolean?, String)(TimeSpanUnit.Day, True, "Work days")}

	''' <summary>
	''' The dates the small calendar's day selection can filter tasks by: each mode with the task
	''' columns it looks at.
	''' </summary>
	Private Shared ReadOnly NavigatorFilteringModes As Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))() = {
		New Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))(NavigatorFilteringMode.DueDate, {TaskColumns.eColumns.DueDate}),
		New Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))(NavigatorFilteringMode.StartDate, {TaskColumns.eColumns.StartDate}),
		New Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))(NavigatorFilteringMode.StartDateOrDueDate, {TaskColumns.eColumns.StartDate, TaskColumns.eColumns.DueDate}),
		New Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))(NavigatorFilteringMode.StartDateOrHideUntilDate, {TaskColumns.eColumns.StartDate, TaskColumns.eColumns.HideUntil}),
		New Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))(NavigatorFilteringMode.DueDateOrHideUntilDate, {TaskColumns.eColumns.DueDate, TaskColumns.eColumns.HideUntil}),
		New Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))(NavigatorFilteringMode.StartDateOrDueDateOrHideUntilDate, {TaskColumns.eColumns.StartDate, TaskColumns.eColumns.DueDate, TaskColumns.eColumns.HideUntil}),
		New Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))(NavigatorFilteringMode.HideUntilDate, {TaskColumns.eColumns.HideUntil}),
		New Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))(NavigatorFilteringMode.CompletionDate, {TaskColumns.eColumns.CompletionDate}),
		New Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))(NavigatorFilteringMode.CreationDate, {TaskColumns.eColumns.CreationDate}),
		New Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))(NavigatorFilteringMode.ChangeDate, {TaskColumns.eColumns.ChangeDate})}

	''' <summary>
	''' Fills the choice lists whose entries are built in code (work amount units, calendar filtering
	''' modes) and lets the dependent controls follow their boxes. Runs once, while the dialog loads.
	''' </summary>
	Private Sub InitializeOptionControls()
		Me.uiInputTimeDisplayUnit.DisplayMember = "Item3"
		Me.uiInputTimeDisplayUnit.DataSource = WorkAmountUnits.ToList()

		Me.uiInputNavigatorFilteringMode.ValueMember = "Item1"
		Me.uiInputNavigatorFilteringMode.DisplayMember = "Item2"
		Me.uiInputNavigatorFilteringMode.DataSource = NavigatorFilteringModes.Select(AddressOf CreateFilterColumnsPair).ToList()
		' Without the feature only filtering by due date is offered.
		Me.uiInputNavigatorFilteringMode.Enabled = AppServices.FeatureManager.IsFeatureAvailable(eFeature.SmallCalendarModesOtherThanDueDateSupported)

		AddHandler Me.uiInputTimeDisplayUnit.SelectedIndexChanged, Sub(sender, e) Me.UpdateWorkTimeControls()
		AddHandler Me.chkReminderSoundEnabled.CheckedChanged, Sub(sender, e) Me.UpdateReminderControlsState()
		AddHandler Me.chkReminderCustomSound.CheckedChanged, Sub(sender, e) Me.UpdateReminderControlsState()
	End Sub

	''' <summary>Shows the unit work amounts are shown in and sets the controls that depend on it.</summary>
	Private Sub LoadExtraOptions()
		Dim current As Tuple(Of TimeSpanUnit, Boolean?, String) = WorkAmountUnits.FirstOrDefault(AddressOf MatchesWorkAmountSetting)
		If current IsNot Nothing Then Me.uiInputTimeDisplayUnit.SelectedItem = current
		Me.UpdateWorkTimeControls()
	End Sub

	''' <summary>Shows how the small calendar filters the tasks.</summary>
	Private Sub LoadAdvancedOptions()
		Me.uiInputNavigatorFilteringDisabled.Checked = Not AppServices.FeatureManager.SettingsMainCalendarPanelIsFilteringEnabled
		Me.uiInputNavigatorFilteringMode.SelectedValue = CType(AppServices.FeatureManager.SettingsMainCalendarPanelFilteringModeEffective, NavigatorFilteringMode?)
		If Me.uiInputNavigatorFilteringDisabled.Checked Then Me.uiInputNavigatorFilteringMode.Enabled = False
	End Sub

	''' <summary>The unit chosen for work amounts; Nothing while none is chosen.</summary>
	Private Function GetWorkUnitsMaximumUnit() As Tuple(Of TimeSpanUnit, Boolean?, String)
		Return TryCast(Me.uiInputTimeDisplayUnit.SelectedItem, Tuple(Of TimeSpanUnit, Boolean?, String))
	End Function

	''' <summary>The unit chosen for work amounts (the same as <see cref="GetWorkUnitsMaximumUnit"/>).</summary>
	Private Function bl() As Tuple(Of TimeSpanUnit, Boolean?, String)
		Return Me.GetWorkUnitsMaximumUnit()
	End Function

	''' <summary>
	''' The reminder sound's controls follow the sound switches: the custom sound and the number of
	''' plays only with sound on, the custom file only with the custom sound chosen. The label
	''' shows the name of the custom file kept in its tag.
	''' </summary>
	Private Sub UpdateReminderControlsState()
		Dim soundOn As Boolean = Me.chkReminderSoundEnabled.Checked
		Dim customOn As Boolean = soundOn AndAlso Me.chkReminderCustomSound.Checked
		Me.chkReminderCustomSound.Enabled = soundOn
		Me.btnReminderBrowseForSound.Enabled = customOn
		Me.lblReminderCustomSoundFile.Enabled = customOn
		Me.btnReminderTestSound.Enabled = soundOn
		Me.ncmbReminderSoundTimes.Enabled = soundOn
		Me.ncmbReminderSoundPauseSeconds.Enabled = soundOn
		Dim file As String = If(Me.lblReminderCustomSoundFile.Tag Is Nothing, String.Empty, Me.lblReminderCustomSoundFile.Tag.ToString())
		Me.lblReminderCustomSoundFile.Text = If(file.Length = 0, String.Empty, IO.Path.GetFileName(file))
		Me.ToolTipMain.SetToolTip(Me.lblReminderCustomSoundFile, file)
	End Sub

	''' <summary>
	''' Shows on a to-do list link where new tasks go: the chosen list's name, or that the list
	''' selected in the tree at the time is used.
	''' </summary>
	Private Sub an(ByVal link As ClickableHeaderLabel, ByVal mode As RecurrenceSettings.eNewTasksToDoListMode, ByVal listId As Guid?)
		If mode = RecurrenceSettings.eNewTasksToDoListMode.SpecificToDoList AndAlso listId.HasValue Then
			link.Text = DataModels.ModelTree.GetById(listId.Value).DisplayName
			link.Tag = listId.Value
		Else
			link.Text = "The selected to-do list"
			link.Tag = Nothing
		End If
	End Sub

	''' <summary>Ctrl+Enter: the same as the OK button.</summary>
	Private Sub h(ByVal sender As Object, ByVal e As EventArgs)
		Me.btnOK_Click_internal(sender, e)
	End Sub

	''' <summary>
	''' Encrypts the database file. The edition must have encryption; otherwise the user is told and
	''' offered the upgrade. The database engine of this build keeps no encrypted files, so the user
	''' is told that instead of a password being asked for.
	''' </summary>
	Private Sub EncryptDatabase()
		If AppServices.FeatureManager.ax(eFeature.Encryption) Then
			AppServices.FeatureManager.bd(Me, eFeature.Encryption)
			Return
		End If
		MessageService.a(Me).ShowInfo("The database file cannot be encrypted by this version of the program.", Me.Text)
	End Sub

	''' <summary>
	''' Removes the encryption of the database file. The edition must have encryption; otherwise the
	''' user is told and offered the upgrade. Files of this build are never encrypted, so there is
	''' nothing to remove and the user is told so.
	''' </summary>
	Private Sub RemoveEncryption()
		If AppServices.FeatureManager.ax(eFeature.Encryption) Then
			AppServices.FeatureManager.bd(Me, eFeature.Encryption)
			Return
		End If
		MessageService.a(Me).ShowInfo("The database file is not encrypted.", Me.Text)
	End Sub

End Class
