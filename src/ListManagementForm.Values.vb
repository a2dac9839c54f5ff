''' <summary>
''' The priorities, statuses and contacts in ListManagementForm (the Manage page's Manage
''' Priorities, Manage Statuses and Manage Contacts): their values are names, added and renamed in
''' the base editor; a deleted value's tasks get the value chosen in DeleteValueDialog. Their
''' defaults for new tasks are set in the options, so the default-value row stays hidden and its
''' combo only offers the stored default as the replacement.
''' </summary>
Partial Friend Class ListManagementForm

	Public Sub ShowPriorities(ByVal form As System.Windows.Forms.Form)
		Me.SetType(eListType.Priorities)
		Me.ShowByType(form)
	End Sub

	Public Sub ShowStatuses(ByVal form As System.Windows.Forms.Form)
		Me.SetType(eListType.Statuses)
		Me.ShowByType(form)
	End Sub

	Public Sub ShowContacts(ByVal form As System.Windows.Forms.Form)
		Me.SetType(eListType.Contacts)
		Me.ShowByType(form)
	End Sub

	''' <summary>The model, the delete dialog's kind, the column of the stored default and the header of the list type set.</summary>
	Private Sub SetValueListType()
		Select Case Me.mListType
			Case eListType.Priorities
				Me.mKupaTagova = DataModels.ModelPriorities
				Me.mComboType = Tellenia.frmSelectNewValueFromCombo_eComboType.Priority
				Me.mStaticType = Tellenia.Stdlw.eSimpleAddEditType.Priority
				Me.cmbDefaultValue.Tag = SettingsEntity.ColumnIndex.DefaultPriorityGuid2
				Me.FormHeader.Title = "Manage Priorities"
			Case eListType.Statuses
				Me.mKupaTagova = DataModels.ModelStatuses
				Me.mComboType = Tellenia.frmSelectNewValueFromCombo_eComboType.Status
				Me.mStaticType = Tellenia.Stdlw.eSimpleAddEditType.Status
				Me.cmbDefaultValue.Tag = SettingsEntity.ColumnIndex.DefaultStatusGuid2
				Me.FormHeader.Title = "Manage Statuses"
			Case Else
				Me.mKupaTagova = DataModels.ModelContacts
				Me.mComboType = Tellenia.frmSelectNewValueFromCombo_eComboType.Contact
				Me.mStaticType = Tellenia.Stdlw.eSimpleAddEditType.Contact
				Me.cmbDefaultValue.Tag = SettingsEntity.ColumnIndex.DefaultContactGuid2
				Me.FormHeader.Title = "Manage Contacts"
		End Select
		Me.FormHeader.Description = "Add, edit, delete and reorder values."
		Me.__cmbCombo1 = Me.cmbDefaultValue
		Me.lblDefaultValue.Visible = False
		Me.cmbDefaultValue.Visible = False
	End Sub

	''' <summary>Fills the hidden default combo with the values and selects the stored default.</summary>
	Private Sub LoadValueListDefault()
		Me.mKupaTagova.GetNullItem().Update(Me.cmbDefaultValue, True)
		Me.cmbDefaultValue.SetSelectedById(New BarItemTag(DataModels.ModelSettings.Get(Me.mKupaTagova, CType(Me.cmbDefaultValue.Tag, SettingsEntity.ColumnIndex), False)))
	End Sub

End Class
