' Copies each search criterion of the filter form between its screen controls and the ItemFilter
' object, in both directions. Each Transfer* method reads a checkbox and its comparison combo and
' value control into the filter, and its *ToControl partner writes them back. Paired mapping
' functions turn combo positions into enum values and back, so their index order must match the
' item order of the combo they serve. Contact and context selections pass through the dictionaries
' _optionCountsSecond and _optionCountsThird, which the *ToControl methods refill and
' TransferContact reads. The close check, filter creation, header update and combo event handlers
' complete the edit cycle.
Imports device = Tellenia.Stdlw


Partial Class TaskFilterForm

    Inherits DesignerFormBase


#Region " Methods "

    '*******************************************************************************
    '** Private methods
    '*******************************************************************************

#Region " Private methods "

    '*******************************************************************************
    '** Helper functions: transfer settings from control to object
    '*******************************************************************************

    Private Sub TransferContextToControl()
        ' Copies from the filter to the screen. When the criterion is inactive, the checkbox is
        ' cleared but the selected contexts and their label are left as they were.
        chkContext.Checked = ItemFilter.ContextActive

        ' When active, the stored context tags go through SelectFilterItemsFromList, which refills
        ' _optionCountsThird and refreshes lblSelectedContexts from them.
        If (ItemFilter.ContextActive = True) Then
            SelectFilterItemsFromList(ItemFilter.Context.Guids, _
                                      DataModels.ModelContexts, _
                                      _optionCountsThird, _
                                      chkContext, _
                                      lblSelectedContexts)
        End If
    End Sub

    ''' <summary>
    ''' Writes the contact criterion into the filter. When the checkbox is cleared only the active
    ''' flag changes, and the Contact.Guids already in the filter are left as they were.
    ''' </summary>
    Private Sub TransferContact()
        ItemFilter.ContactActive = chkAssignedTo.Checked

        If (ItemFilter.ContactActive = True) Then
            ' The tags are the keys of _optionCountsSecond, the dictionary that
            ' TransferContactToControl refills. Copying them into a new HashSet means a later
            ' Clear on the dictionary does not empty the filter's set.
            ItemFilter.Contact.Guids = New HashSet(Of BarItemTag)(_optionCountsSecond.Keys)
        End If
    End Sub

    Private Sub TransferContactToControl()
        chkAssignedTo.Checked = ItemFilter.ContactActive

        ' Only an active criterion reloads _optionCountsSecond. When inactive, the dictionary and
        ' lblSelectedContacts keep whatever they held before.
        If (ItemFilter.ContactActive = True) Then
            SelectFilterItemsFromList(ItemFilter.Contact.Guids, _
                                      DataModels.ModelContacts, _
                                      _optionCountsSecond, _
                                      chkAssignedTo, _
                                      lblSelectedContacts)
        End If
    End Sub

    ''' <summary>
    ''' The active flag is always written. The comparison type and date are updated only while the
    ''' criterion is active, so an inactive criterion keeps its last type and date in the filter.
    ''' </summary>
    Private Sub TransferStartDate()
        ' Never assigned, so it stays Nothing and serves only to clear the stored date in the Else
        ' branch.
        Dim oldValue As Date?

        ItemFilter.StartDateActive = chkStartDate.Checked

        If (ItemFilter.StartDateActive = True) Then
            ItemFilter.StartDate.DateType = ComboToDate(cmbStartDateComparison)

            ' Only a comparison type that FilterModel.IsValueRelevant accepts keeps the picker's
            ' date. For any other type the stored date becomes Nothing, so no stale date is left
            ' next to a type that does not use it.
            If (FilterModel.IsValueRelevant(ItemFilter.StartDate.DateType) = True) Then
                ItemFilter.StartDate.DateValue = dtpStartDate.Value
            Else
                ItemFilter.StartDate.DateValue = oldValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reverses TransferStartDate. The combo is set before the picker, which fires
    ''' cmbStartDateComparison_SelectedIndexChanged and refreshes the start date controls for the
    ''' restored type.
    ''' </summary>
    Private Sub TransferStartDateToControl()
        chkStartDate.Checked = ItemFilter.StartDateActive
        If (ItemFilter.StartDateActive = True) Then
            DateToCombo(cmbStartDateComparison, ItemFilter.StartDate.DateType)

            If (FilterModel.IsValueRelevant(ItemFilter.StartDate.DateType) = True) Then
                ' If the type needs a date but none is stored, the picker keeps its current value
                ' and only an error is logged. The method does not fail.
                If (ItemFilter.StartDate.DateValue.HasValue = True) Then
                    dtpStartDate.Value = ItemFilter.StartDate.DateValue.Value
                Else
                    Logger.LogError("Datum Start vorhanden wird aber nicht gesetzt", Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as TransferStartDate, for the due date controls, using the ComboToDate mapping.
    ''' </summary>
    Private Sub TransferDueDate()
        Dim oldValue As Date?

        ItemFilter.DueDateActive = chkDueDate.Checked

        If (ItemFilter.DueDateActive = True) Then
            ItemFilter.DueDate.DateType = ComboToDate(cmbDueDateComparison)

            ' As with the start date, the picker value is kept only for a type that needs a date.
            ' Otherwise the due date is reset to Nothing through oldValue.
            If (FilterModel.IsValueRelevant(ItemFilter.DueDate.DateType) = True) Then
                ItemFilter.DueDate.DateValue = dtpDueDate.Value
            Else
                ItemFilter.DueDate.DateValue = oldValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the due date controls. Setting the combo also triggers UpdateDueDateControls
    ''' through its SelectedIndexChanged handler.
    ''' </summary>
    Private Sub TransferDueDateToControl()
        chkDueDate.Checked = ItemFilter.DueDateActive

        If (ItemFilter.DueDateActive = True) Then
            DateToCombo(cmbDueDateComparison, ItemFilter.DueDate.DateType)

            If (FilterModel.IsValueRelevant(ItemFilter.DueDate.DateType) = True) Then
                If (ItemFilter.DueDate.DateValue.HasValue = True) Then
                    dtpDueDate.Value = ItemFilter.DueDate.DateValue.Value
                Else
                    Logger.LogError("Datum Fällig vorhanden wird aber nicht gesetzt", Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like TransferStartDate, but the combo is read with ComboToCompletionDate, whose index order
    ''' differs from the start and due date combos.
    ''' </summary>
    Private Sub TransferCompletionDate()
        Dim oldValue As Date?

        ItemFilter.CompletionDateActive = chkCompletionDate.Checked

        If (ItemFilter.CompletionDateActive = True) Then
            ItemFilter.CompletionDate.DateType = ComboToCompletionDate(cmbCompletionDateComparison)

            If (FilterModel.IsValueRelevant(ItemFilter.CompletionDate.DateType) = True) Then
                ItemFilter.CompletionDate.DateValue = dtpCompletionDate.Value
            Else
                ItemFilter.CompletionDate.DateValue = oldValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses DateToCompletionDateCombo, so an AfterOrOn stored here lands on index 7, not the index
    ''' 9 it would get in a start or due date combo.
    ''' </summary>
    Private Sub TransferCompletionDateToControl()
        chkCompletionDate.Checked = ItemFilter.CompletionDateActive

        If (ItemFilter.CompletionDateActive = True) Then
            DateToCompletionDateCombo(cmbCompletionDateComparison, ItemFilter.CompletionDate.DateType)

            If (FilterModel.IsValueRelevant(ItemFilter.CompletionDate.DateType) = True) Then
                If (ItemFilter.CompletionDate.DateValue.HasValue = True) Then
                    dtpCompletionDate.Value = ItemFilter.CompletionDate.DateValue.Value
                Else
                    Logger.LogError("Datum Erledigt vorhanden wird aber nicht gesetzt", Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like TransferStartDate, but uses the creation date mapping, which has no NotSet, Expired or
    ''' future-looking entries.
    ''' </summary>
    Private Sub TransferCreationDate()
        Dim oldValue As Date?

        ItemFilter.CreationDateActive = chkCreationDate.Checked

        If (ItemFilter.CreationDateActive = True) Then
            ItemFilter.CreationDate.DateType = ComboToCreationDate(cmbCreationDateComparison)

            If (FilterModel.IsValueRelevant(ItemFilter.CreationDate.DateType) = True) Then
                ItemFilter.CreationDate.DateValue = dtpCreationDate.Value
            Else
                ItemFilter.CreationDate.DateValue = oldValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the creation date controls. A date type that the creation combo cannot show, such
    ''' as NotSet, falls back to index 0 with a logged error.
    ''' </summary>
    Private Sub TransferCreationDateToControl()
        chkCreationDate.Checked = ItemFilter.CreationDateActive

        If (ItemFilter.CreationDateActive = True) Then
            DateToCreationDateCombo(cmbCreationDateComparison, ItemFilter.CreationDate.DateType)

            If (FilterModel.IsValueRelevant(ItemFilter.CreationDate.DateType) = True) Then
                If (ItemFilter.CreationDate.DateValue.HasValue = True) Then
                    dtpCreationDate.Value = ItemFilter.CreationDate.DateValue.Value
                Else
                    Logger.LogError("Datum Erzeugt vorhanden wird aber nicht gesetzt", Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the comparison and the time span while active. When inactive, both keep their
    ''' previous values in the filter.
    ''' </summary>
    Private Sub TransferTimeSpent()
        ItemFilter.TimeSpentActive = chkTimeSpent.Checked

        If (ItemFilter.TimeSpentActive = True) Then
            ItemFilter.TimeSpent.Condition = ComboToTimeCondition(cmbTimeSpentComparison)
            ItemFilter.TimeSpent.TimeSpan = tboxTimeSpent.Value
        End If
    End Sub

    ''' <summary>
    ''' The comparison combo is filled through TimeConditionToCombo, the inverse of the mapping used
    ''' in TransferTimeSpent, so a round trip keeps the condition.
    ''' </summary>
    Private Sub TransferTimeSpentToControl()
        chkTimeSpent.Checked = ItemFilter.TimeSpentActive

        If (ItemFilter.TimeSpentActive = True) Then
            TimeConditionToCombo(cmbTimeSpentComparison, ItemFilter.TimeSpent.Condition)
            tboxTimeSpent.Value = ItemFilter.TimeSpent.TimeSpan
        End If
    End Sub

    ''' <summary>
    ''' Same as TransferTimeSpent, for the time-left controls.
    ''' </summary>
    Private Sub TransferTimeLeft()
        ItemFilter.TimeLeftActive = chkTimeLeft.Checked

        If (ItemFilter.TimeLeftActive = True) Then
            ItemFilter.TimeLeft.Condition = ComboToTimeCondition(cmbTimeLeftComparison)
            ItemFilter.TimeLeft.TimeSpan = tboxTimeLeft.Value
        End If
    End Sub

    Private Sub TransferTimeLeftToControl()
        chkTimeLeft.Checked = ItemFilter.TimeLeftActive

        If (ItemFilter.TimeLeftActive = True) Then
            TimeConditionToCombo(cmbTimeLeftComparison, ItemFilter.TimeLeft.Condition)
            tboxTimeLeft.Value = ItemFilter.TimeLeft.TimeSpan
        End If
    End Sub

    ''' <summary>
    ''' Same as TransferTimeSpent, for the estimated-time controls.
    ''' </summary>
    Private Sub TransferTimeEstimate()
        ItemFilter.TimeEstimateActive = chkTimeEstimate.Checked

        If (ItemFilter.TimeEstimateActive = True) Then
            ItemFilter.TimeEstimate.Condition = ComboToTimeCondition(cmbTimeEstimateComparison)
            ItemFilter.TimeEstimate.TimeSpan = tboxTimeEstimate.Value
        End If
    End Sub

    Private Sub TransferTimeEstimateToControl()
        chkTimeEstimate.Checked = ItemFilter.TimeEstimateActive

        If (ItemFilter.TimeEstimateActive = True) Then
            TimeConditionToCombo(cmbTimeEstimateComparison, ItemFilter.TimeEstimate.Condition)
            tboxTimeEstimate.Value = ItemFilter.TimeEstimate.TimeSpan
        End If
    End Sub

    ''' <summary>
    ''' Uses the three-entry time-condition mapping, so cmbPercentDoneComparison must list Equal,
    ''' HigherOrEqual and LowerOrEqual in that order. The numeric control's value is converted with
    ''' CInt before it is stored.
    ''' </summary>
    Private Sub TransferPercentDone()
        ItemFilter.PercentDoneActive = chkPercentDone.Checked

        If (ItemFilter.PercentDoneActive = True) Then
            ItemFilter.PercentDone.Condition = ComboToTimeCondition(cmbPercentDoneComparison)
            ItemFilter.PercentDone.PercentValue = CInt(ncmbPercentDone.Value)
        End If
    End Sub

    Private Sub TransferPercentDoneToControl()
        chkPercentDone.Checked = ItemFilter.PercentDoneActive

        If (ItemFilter.PercentDoneActive = True) Then
            TimeConditionToCombo(cmbPercentDoneComparison, ItemFilter.PercentDone.Condition)
            ncmbPercentDone.Value = ItemFilter.PercentDone.PercentValue
        End If
    End Sub

    ''' <summary>
    ''' Index 0 means the task must have a recurrence. Any other index, including -1 when nothing is
    ''' selected, stores False.
    ''' </summary>
    Private Sub TransferRecurrence()
        ItemFilter.RecurrenceActive = chkRecurrence.Checked

        If (ItemFilter.RecurrenceActive = True) Then
            ItemFilter.Recurrence.Has = (cmbRecurrence.SelectedIndex = 0)
        End If
    End Sub

    ''' <summary>
    ''' Inverse of TransferRecurrence: True selects index 0 and False selects index 1.
    ''' </summary>
    Private Sub TransferRecurrenceToControl()
        chkRecurrence.Checked = ItemFilter.RecurrenceActive

        If (ItemFilter.RecurrenceActive = True) Then
            If (ItemFilter.Recurrence.Has = True) Then
                cmbRecurrence.SelectedIndex = 0
            Else
                cmbRecurrence.SelectedIndex = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same checkbox drives both the active flag and the value, so inside this branch
    ''' WithCheckboxes.Value is always stored as True.
    ''' </summary>
    Private Sub TransferHideItemsFromLists()
        ItemFilter.WithCheckboxesActive = chkHideItemsFromLists.Checked

        If (ItemFilter.WithCheckboxesActive = True) Then
            ItemFilter.WithCheckboxes.Value = chkHideItemsFromLists.Checked
        End If
    End Sub

    ''' <summary>
    ''' The checkbox shows only the active flag. A stored Value of False cannot be represented on
    ''' screen, so it is logged and the checkbox stays checked.
    ''' </summary>
    Private Sub TransferHideItemsFromListsToControl()
        chkHideItemsFromLists.Checked = ItemFilter.WithCheckboxesActive

        If (ItemFilter.WithCheckboxesActive = True) Then
            If (ItemFilter.WithCheckboxes.Value = False) Then
                Logger.LogError("WithCheckboxes checked bei einem True-Filter", Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both flags are copied unconditionally. They have no active flag of their own and are not
    ''' checkbox criteria for CanBeClosed.
    ''' </summary>
    Private Sub TransferIncludeItemsWithExpiredDates()
        ItemFilter.IncludeExpiredDates = chkIncludeTasksWithExpiredDates.Checked
        ItemFilter.IncludeUnspecifiedDates = chkIncludeTasksWithUnspecifiedDates.Checked
    End Sub

    Private Sub TransferIncludeItemsWithExpiredDatesToControl()
        chkIncludeTasksWithExpiredDates.Checked = ItemFilter.IncludeExpiredDates
        chkIncludeTasksWithUnspecifiedDates.Checked = ItemFilter.IncludeUnspecifiedDates
    End Sub

    ''' <summary>
    ''' Maps the start and due date combos to a date type. For example, index 9 gives AfterOrOn and
    ''' index 8 gives NotSet. An index outside 0 to 11, such as -1 for no selection, is logged and
    ''' treated as Today.
    ''' </summary>
    Private Function ComboToDate(ByVal pControl As DefaultValueComboBox) As FilterDataDatetimeValue2.eDateType
        Select Case (pControl.SelectedIndex)
            Case 0
                Return FilterDataDatetimeValue2.eDateType.Today
            Case 1
                Return FilterDataDatetimeValue2.eDateType.Tomorrow
            Case 2
                Return FilterDataDatetimeValue2.eDateType.InNext7Days
            Case 3
                Return FilterDataDatetimeValue2.eDateType.InNext14Days
            Case 4
                Return FilterDataDatetimeValue2.eDateType.ThisWeek
            Case 5
                Return FilterDataDatetimeValue2.eDateType.InOneMonth
            Case 6
                Return FilterDataDatetimeValue2.eDateType.ThisMonth
            Case 7
                Return FilterDataDatetimeValue2.eDateType.Expired
            Case 8
                Return FilterDataDatetimeValue2.eDateType.NotSet
            Case 9
                Return FilterDataDatetimeValue2.eDateType.AfterOrOn
            Case 10
                Return FilterDataDatetimeValue2.eDateType.BeforeOrOn
            Case 11
                Return FilterDataDatetimeValue2.eDateType.EqualTo
            Case Else
                Logger.LogError("?????", Nothing)
                Return FilterDataDatetimeValue2.eDateType.Today
        End Select
    End Function

    ''' <summary>
    ''' Inverse of ComboToDate. Types this combo does not list, such as Yesterday, Last7Days or
    ''' Last30Days, fall back to index 0 (Today) with a logged error.
    ''' </summary>
    Private Sub DateToCombo(ByVal pControl As DefaultValueComboBox, ByVal pDateType As FilterDataDatetimeValue2.eDateType)
        Select Case (pDateType)
            Case FilterDataDatetimeValue2.eDateType.Today
                pControl.SelectedIndex = 0
            Case FilterDataDatetimeValue2.eDateType.Tomorrow
                pControl.SelectedIndex = 1
            Case FilterDataDatetimeValue2.eDateType.InNext7Days
                pControl.SelectedIndex = 2
            Case FilterDataDatetimeValue2.eDateType.InNext14Days
                pControl.SelectedIndex = 3
            Case FilterDataDatetimeValue2.eDateType.ThisWeek
                pControl.SelectedIndex = 4
            Case FilterDataDatetimeValue2.eDateType.InOneMonth
                pControl.SelectedIndex = 5
            Case FilterDataDatetimeValue2.eDateType.ThisMonth
                pControl.SelectedIndex = 6
            Case FilterDataDatetimeValue2.eDateType.Expired
                pControl.SelectedIndex = 7
            Case FilterDataDatetimeValue2.eDateType.NotSet
                pControl.SelectedIndex = 8
            Case FilterDataDatetimeValue2.eDateType.AfterOrOn
                pControl.SelectedIndex = 9
            Case FilterDataDatetimeValue2.eDateType.BeforeOrOn
                pControl.SelectedIndex = 10
            Case FilterDataDatetimeValue2.eDateType.EqualTo
                pControl.SelectedIndex = 11
            Case Else
                Logger.LogError("?????", Nothing)
                pControl.SelectedIndex = 0
        End Select
    End Sub

    ''' <summary>
    ''' Maps the creation date combo. It has nine entries, so AfterOrOn sits at index 6 here.
    ''' Indices outside 0 to 8 are logged and return Today.
    ''' </summary>
    Private Function ComboToCreationDate(ByVal pControl As DefaultValueComboBox) As FilterDataDatetimeValue2.eDateType
        Select Case (pControl.SelectedIndex)
            Case 0
                Return FilterDataDatetimeValue2.eDateType.Today
            Case 1
                Return FilterDataDatetimeValue2.eDateType.Yesterday
            Case 2
                Return FilterDataDatetimeValue2.eDateType.ThisWeek
            Case 3
                Return FilterDataDatetimeValue2.eDateType.ThisMonth
            Case 4
                Return FilterDataDatetimeValue2.eDateType.Last7Days
            Case 5
                Return FilterDataDatetimeValue2.eDateType.Last30Days
            Case 6
                Return FilterDataDatetimeValue2.eDateType.AfterOrOn
            Case 7
                Return FilterDataDatetimeValue2.eDateType.BeforeOrOn
            Case 8
                Return FilterDataDatetimeValue2.eDateType.EqualTo
            Case Else
                Logger.LogError("?????", Nothing)
                Return FilterDataDatetimeValue2.eDateType.Today
        End Select
    End Function

    ''' <summary>
    ''' Inverse of ComboToCreationDate. The indices must stay in step with it, or a saved filter
    ''' would reopen with a different comparison.
    ''' </summary>
    Private Sub DateToCreationDateCombo(ByVal pControl As DefaultValueComboBox, ByVal pDateType As FilterDataDatetimeValue2.eDateType)
        Select Case (pDateType)
            Case FilterDataDatetimeValue2.eDateType.Today
                pControl.SelectedIndex = 0
            Case FilterDataDatetimeValue2.eDateType.Yesterday
                pControl.SelectedIndex = 1
            Case FilterDataDatetimeValue2.eDateType.ThisWeek
                pControl.SelectedIndex = 2
            Case FilterDataDatetimeValue2.eDateType.ThisMonth
                pControl.SelectedIndex = 3
            Case FilterDataDatetimeValue2.eDateType.Last7Days
                pControl.SelectedIndex = 4
            Case FilterDataDatetimeValue2.eDateType.Last30Days
                pControl.SelectedIndex = 5
            Case FilterDataDatetimeValue2.eDateType.AfterOrOn
                pControl.SelectedIndex = 6
            Case FilterDataDatetimeValue2.eDateType.BeforeOrOn
                pControl.SelectedIndex = 7
            Case FilterDataDatetimeValue2.eDateType.EqualTo
                pControl.SelectedIndex = 8
            Case Else
                Logger.LogError("?????", Nothing)
                pControl.SelectedIndex = 0
        End Select
    End Sub

    ''' <summary>
    ''' Same as the creation mapping, with NotSet inserted at index 6. That shifts AfterOrOn,
    ''' BeforeOrOn and EqualTo to 7, 8 and 9.
    ''' </summary>
    Private Function ComboToCompletionDate(ByVal pControl As DefaultValueComboBox) As FilterDataDatetimeValue2.eDateType
        Select Case (pControl.SelectedIndex)
            Case 0
                Return FilterDataDatetimeValue2.eDateType.Today
            Case 1
                Return FilterDataDatetimeValue2.eDateType.Yesterday
            Case 2
                Return FilterDataDatetimeValue2.eDateType.ThisWeek
            Case 3
                Return FilterDataDatetimeValue2.eDateType.ThisMonth
            Case 4
                Return FilterDataDatetimeValue2.eDateType.Last7Days
            Case 5
                Return FilterDataDatetimeValue2.eDateType.Last30Days
            Case 6
                Return FilterDataDatetimeValue2.eDateType.NotSet
            Case 7
                Return FilterDataDatetimeValue2.eDateType.AfterOrOn
            Case 8
                Return FilterDataDatetimeValue2.eDateType.BeforeOrOn
            Case 9
                Return FilterDataDatetimeValue2.eDateType.EqualTo
            Case Else
                Logger.LogError("?????", Nothing)
                Return FilterDataDatetimeValue2.eDateType.Today
        End Select
    End Function

    ''' <summary>
    ''' Inverse of ComboToCompletionDate. Types such as Tomorrow or Expired, which this combo does
    ''' not list, fall back to index 0.
    ''' </summary>
    Private Sub DateToCompletionDateCombo(ByVal pControl As DefaultValueComboBox, ByVal pDateType As FilterDataDatetimeValue2.eDateType)
        Select Case (pDateType)
            Case FilterDataDatetimeValue2.eDateType.Today
                pControl.SelectedIndex = 0
            Case FilterDataDatetimeValue2.eDateType.Yesterday
                pControl.SelectedIndex = 1
            Case FilterDataDatetimeValue2.eDateType.ThisWeek
                pControl.SelectedIndex = 2
            Case FilterDataDatetimeValue2.eDateType.ThisMonth
                pControl.SelectedIndex = 3
            Case FilterDataDatetimeValue2.eDateType.Last7Days
                pControl.SelectedIndex = 4
            Case FilterDataDatetimeValue2.eDateType.Last30Days
                pControl.SelectedIndex = 5
            Case FilterDataDatetimeValue2.eDateType.NotSet
                pControl.SelectedIndex = 6
            Case FilterDataDatetimeValue2.eDateType.AfterOrOn
                pControl.SelectedIndex = 7
            Case FilterDataDatetimeValue2.eDateType.BeforeOrOn
                pControl.SelectedIndex = 8
            Case FilterDataDatetimeValue2.eDateType.EqualTo
                pControl.SelectedIndex = 9
            Case Else
                Logger.LogError("?????", Nothing)
                pControl.SelectedIndex = 0
        End Select
    End Sub

    ''' <summary>
    ''' Four-entry mapping that puts LowerOrEqual at index 1 and HigherOrEqual at index 2, the
    ''' reverse of ComboToTimeCondition. A combo must be paired with the mapper that matches its
    ''' item order.
    ''' </summary>
    Private Function ComboToTimeSpanCondition(ByVal pControl As DefaultValueComboBox) As FilterConditions.eFilterCondition
        Select Case (pControl.SelectedIndex)
            Case 0
                Return FilterConditions.eFilterCondition.Equal
            Case 1
                Return FilterConditions.eFilterCondition.LowerOrEqual
            Case 2
                Return FilterConditions.eFilterCondition.HigherOrEqual
            Case 3
                Return FilterConditions.eFilterCondition.NotEqual
            Case Else
                Logger.LogError("?????", Nothing)
                Return FilterConditions.eFilterCondition.Equal
        End Select
    End Function

    ''' <summary>
    ''' Three-entry mapping used by the time spent, time left, estimate and percent combos. For
    ''' example, index 1 gives HigherOrEqual. Indices outside 0 to 2 are logged and return Equal.
    ''' </summary>
    Private Function ComboToTimeCondition(ByVal pControl As DefaultValueComboBox) As FilterConditions.eFilterCondition
        Select Case (pControl.SelectedIndex)
            Case 0
                Return FilterConditions.eFilterCondition.Equal
            Case 1
                Return FilterConditions.eFilterCondition.HigherOrEqual
            Case 2
                Return FilterConditions.eFilterCondition.LowerOrEqual
            Case Else
                Logger.LogError("?????", Nothing)
                Return FilterConditions.eFilterCondition.Equal
        End Select
    End Function

    ''' <summary>
    ''' Inverse of ComboToTimeSpanCondition, including NotEqual at index 3.
    ''' </summary>
    Private Sub TimeSpanConditionToCombo(ByVal pControl As DefaultValueComboBox, ByVal pCondition As FilterConditions.eFilterCondition)
        Select Case pCondition
            Case FilterConditions.eFilterCondition.Equal
                pControl.SelectedIndex = 0
            Case FilterConditions.eFilterCondition.LowerOrEqual
                pControl.SelectedIndex = 1
            Case FilterConditions.eFilterCondition.HigherOrEqual
                pControl.SelectedIndex = 2
            Case FilterConditions.eFilterCondition.NotEqual
                pControl.SelectedIndex = 3
            Case Else
                Logger.LogError("?????", Nothing)
                pControl.SelectedIndex = 0
        End Select
    End Sub

    ''' <summary>
    ''' Inverse of ComboToTimeCondition. A NotEqual condition has no entry here, so it is logged and
    ''' shown as Equal.
    ''' </summary>
    Private Sub TimeConditionToCombo(ByVal pControl As DefaultValueComboBox, ByVal pCondition As FilterConditions.eFilterCondition)
        Select Case pCondition
            Case FilterConditions.eFilterCondition.Equal
                pControl.SelectedIndex = 0
            Case FilterConditions.eFilterCondition.HigherOrEqual
                pControl.SelectedIndex = 1
            Case FilterConditions.eFilterCondition.LowerOrEqual
                pControl.SelectedIndex = 2
            Case Else
                Logger.LogError("?????", Nothing)
                pControl.SelectedIndex = 0
        End Select
    End Sub


    ''' <summary>
    ''' Rebuilds the selection dictionary pItems from stored tags, mapping each tag to its position
    ''' in pList, then hands the result to UpdateSelectedFilterItems. The checkbox, dictionary and
    ''' label are touched only when at least one tag is supplied.
    ''' </summary>
    Private Sub SelectFilterItemsFromList(ByVal pGuidsToSelect As IEnumerable(Of BarItemTag), _
                                          ByVal pList As FilterModel2, _
                                          ByVal pItems As Dictionary(Of BarItemTag, Integer), _
                                          ByVal pCheckBox As CheckBox, _
                                          ByVal pLabel As Label)
        Dim isFirst As Boolean = True

        '' Loop over array
        For Each aGuid In pGuidsToSelect
            '' When storing the first item, we have to reset everything
            If (isFirst = True) Then
                ' The reset happens on the first element rather than before the loop. An empty tag
                ' list therefore leaves the previous selection and the checkbox state untouched.
                isFirst = False
                pCheckBox.Checked = True
                pItems.Clear()
            End If

            '' Get position in list
            Dim aPosition As Integer = GetFilterItemPosition(pList, aGuid)

            ' A tag that appears twice is logged and kept once, so the dictionary holds one entry
            ' per distinct tag.
            If (pItems.ContainsKey(aGuid) = False) Then
                '' Store
                pItems.Add(aGuid, aPosition)
            Else
                '' This should never happen
                Logger.LogError("Element gibt es bereits. Filters erkennt Duplikate nicht :-(", Nothing)
            End If
        Next

        ' Still True only when the loop ran zero times, so the label is not refreshed for an empty
        ' selection.
        If (isFirst = True) Then
            '' Not a single element
            Return
        End If

        UpdateSelectedFilterItems(pList, pItems, pLabel)
    End Sub

    ''' <summary>
    ''' Returns the tag's position value for ordering. A tag without an Id gives -1, and a list with
    ''' no position column gives 1 for every item. Otherwise the value comes from the first position
    ''' column of the row with that Id.
    ''' </summary>
    Private Function GetFilterItemPosition(ByVal pList As FilterModel2, ByVal pItem As BarItemTag) As Integer
        Dim aGuid As Guid? = pItem.Id

        If (aGuid.HasValue = False) Then
            Return -1
        End If

        ' For example, if the list's first position column holds 4 for the row with this tag's Id,
        ' the method returns 4.
        If (pList.Table.Columns.PositionColumns.Any = True) Then
            '' Get position in list
            Dim aObject As EntityBase = pList.GetRowByGuid(pItem.Id.Value)
            Dim aColumn As IColumn = pList.Table.Columns.PositionColumns.First

            Return aObject.GetValue(Of Integer)(aColumn)
        Else
            Return 1
        End If
    End Function


#End Region

    '*******************************************************************************
    '** Overridden methods of base class
    '*******************************************************************************

#Region " Overridden methods of base class "

    ''' <summary>
    ''' The base implementation runs first, then ItemFilter is replaced by a fresh FilterState.
    ''' Whatever ItemFilter held after the base call is discarded, and the new filter only has a
    ''' generated name.
    ''' </summary>
    Protected Overrides Sub CreateItemFilter()
        MyBase.CreateItemFilter()
        '' Create item filter with default values
        ItemFilter = New FilterState With {.Name = DataModels.ModelFilters.GetNewObjectName()}
    End Sub

    ''' <summary>
    ''' Chooses the header text and picture from ItemEdit, then copies the header text into the
    ''' window title so both always match.
    ''' </summary>
    Protected Sub UpdateEditMode()
        If (ItemEdit = True) Then
            FormHeader.HeaderText = "Suchfilter bearbeiten"
            FormHeader.Picture = My.Resources.Resources.Filter_Edit_48
        Else
            FormHeader.HeaderText = "Neuen Suchfilter anlegen"
            FormHeader.Picture = My.Resources.Resources.Filter_Add_48
        End If

        Me.Text = FormHeader.HeaderText
    End Sub


    ''' <summary>
    ''' Checks two things before closing: whether any criterion is selected, and whether a name was
    ''' entered. The first check can be confirmed away by the user, but the second cannot.
    ''' </summary>
    Protected Overrides Function CanBeClosed() As Boolean
        Dim aFound As Boolean = False

        For Each aCtrl In tabBasic.Controls
            ' Only panels placed directly on tabBasic are searched, and only checkboxes directly
            ' inside them are counted. Checkboxes placed elsewhere do not count as a chosen
            ' criterion.
            If (TypeOf aCtrl Is Panel = False) Then
                Continue For
            End If

            For Each aChildCtrl In CType(aCtrl, Panel).Controls
                If (TypeOf aChildCtrl Is CheckBox = False) Then
                    Continue For
                End If

                ' The two include checkboxes are options rather than criteria, so checking only
                ' them still counts as having no criterion.
                If (CType(aChildCtrl, CheckBox).Name = chkIncludeTasksWithExpiredDates.Name) Then
                    Continue For
                End If

                If (CType(aChildCtrl, CheckBox).Name = chkIncludeTasksWithUnspecifiedDates.Name) Then
                    Continue For
                End If

                If (CType(aChildCtrl, CheckBox).Checked = True) Then
                    aFound = True
                    ' Leaves only the inner loop. The outer loop keeps scanning panels, which does
                    ' not change the result once aFound is True.
                    Exit For
                End If
            Next
        Next

        If (aFound = False) Then
            '' Keine Eigenschaft gewählt
            If (ItemExcludeItemsFromLists = False) Then
                If (MessageBoxHelper.MyCustomMsgbox(Me, _
                                   "Sie haben keine einzige Eigenschaft zur Suche gewählt. Trotzdem fortfahren?", _
                                   device.eMyMsgboxTypes.YesNo, _
                                   device.eMyMsgboxIcons.ExclamationIcon, _
                                   Tellenia.eConfirmations.Ask, _
                                   Nothing, _
                                   False) = device.eMyMsgboxResults.No) Then
                    ' Answering No keeps the form open. Any other result continues on to the name
                    ' check.
                    Return False
                End If
            End If
        End If

        ' The name check runs after the criteria prompt, so a user may confirm the prompt and
        ' still be stopped here. Focus is moved to txtName so the name can be typed at once.
        If (txtName.TextLength = 0) Then
            '' Kein Name
            MessageService.GetService(Me).ShowError("Name eingeben", Nothing)
            txtName.SetFocus(True)
            Return False
        End If

        Return True
    End Function


#End Region

    '*******************************************************************************
    '** Event handlers
    '*******************************************************************************

#Region " Event handlers "

    ''' <summary>
    ''' Both VisibleChanged and SelectedIndexChanged refresh the dependent due date controls, so
    ''' they match the combo when it first appears and after each new choice. The other three date
    ''' combos are wired the same way below.
    ''' </summary>
    Private Sub cmbDueDateComparison_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDueDateComparison.VisibleChanged
        UpdateDueDateControls()
    End Sub

    Private Sub cmbDueDateComparison_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDueDateComparison.SelectedIndexChanged
        UpdateDueDateControls()
    End Sub

    Private Sub cmbStartDateComparison_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbStartDateComparison.VisibleChanged
        UpdateStartDateControls()
    End Sub

    Private Sub cmbStartDateComparison_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbStartDateComparison.SelectedIndexChanged
        UpdateStartDateControls()
    End Sub

    Private Sub cmbCompletionDateComparison_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCompletionDateComparison.VisibleChanged
        UpdateCompletionDateControls()
    End Sub

    Private Sub cmbCompletionDateComparison_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCompletionDateComparison.SelectedIndexChanged
        UpdateCompletionDateControls()
    End Sub

    Private Sub cmbCreationDateComparison_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCreationDateComparison.VisibleChanged
        UpdateCreationDateControls()
    End Sub

    Private Sub cmbCreationDateComparison_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCreationDateComparison.SelectedIndexChanged
        UpdateCreationDateControls()
    End Sub

#End Region

#End Region

End Class
