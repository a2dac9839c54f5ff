' A partial filter form that keeps its date and list options in step with the user's choices.
' Recurrence fields follow the suffix of a combo's selected text, and the "include expired" and
' "include unspecified" checkboxes appear only when an enabled date filter makes them meaningful.
' Date preset menus share one target picker, `_dtpSharedDate`, which a button handler sets just
' before attaching a menu; the preset handlers then write into that picker. For list filters, the
' context menu's Tag records which list is open, so the click handler knows which dictionary and
' label to update.
Partial Friend Class TaskFilterForm
    Inherits DesignerFormBase

#Region "Form Controls"

#End Region

#Region "Bars Components"

    Private WithEvents myBarManager As ToolbarManager
    Private WithEvents myBarAndDockingController As BarDockingController

#End Region

    ''' <summary>
    ''' Both menus raise `DaysSelected` and `MonthsSelected` into the same handlers, and only the
    ''' future menu's `NextWeekdaySelected` is handled.
    ''' </summary>
    Private WithEvents pastDatesPresetsMenu As PastDatesMenu
    Private WithEvents futureDatesPresetsMenu As FutureDatesMenu

    ''' <summary>
    ''' Returns True only when the combo is visible and the last three characters of its selected
    ''' text equal the resource string. A hidden combo gives False whatever its selection.
    ''' </summary>
    Private Function IsSelectedItemSuffixMatch(ByVal RecurrenceCombo As ComboBox) As Boolean

        If RecurrenceCombo.Visible = True Then
            If Strings.Right(RecurrenceCombo.SelectedItem.ToString, 3) = StringTable.GetString(97909) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The main field and the optional field always share one visibility. Passing Nothing for
    ''' `AdditionalField` updates only the recurrence field.
    ''' </summary>
    Private Sub SetControlVisibility(ByVal PrimaryCombo As System.Windows.Forms.ComboBox, ByVal RecurrenceField As System.Windows.Forms.Control, Optional ByVal AdditionalField As System.Windows.Forms.Control = Nothing)

        Dim bDocRecurrenceFieldVisible As Boolean = IsSelectedItemSuffixMatch(PrimaryCombo)

        RecurrenceField.Visible = bDocRecurrenceFieldVisible

        If AdditionalField IsNot Nothing Then
            AdditionalField.Visible = bDocRecurrenceFieldVisible
        End If

    End Sub

    ''' <summary>
    ''' Shown when the due or start filter is enabled with a comparison other than Expired. For
    ''' example, due checked with Expired and start unchecked hides it. The Tag is set to one of two
    ''' resource strings in step with visibility.
    ''' </summary>
    Private Sub UpdateExpiredDatesOption()

        With chkIncludeTasksWithExpiredDates

            If ((chkDueDate.Checked = True) AndAlso (SelectedDateType(cmbDueDateComparison) <> FilterDataDatetimeValue2.eDateType.Expired)) _
                Or ((chkStartDate.Checked = True) AndAlso (SelectedDateType(cmbStartDateComparison) <> FilterDataDatetimeValue2.eDateType.Expired)) Then

                .Visible = True
                .Tag = StringTable.GetString(1367)

            Else

                .Visible = False
                .Tag = StringTable.GetString(127136)

            End If

        End With

    End Sub

    ''' <summary>
    ''' Same rule as the expired option, but the test is against `NotSet`. It covers three filters,
    ''' and the completion filter reads its type through `SelectedCompletionDateType`.
    ''' </summary>
    Private Sub UpdateUnspecifiedDatesOption()

        With chkIncludeTasksWithUnspecifiedDates

            If ((chkDueDate.Checked = True) AndAlso (SelectedDateType(cmbDueDateComparison) <> FilterDataDatetimeValue2.eDateType.NotSet)) _
                Or ((chkStartDate.Checked = True) AndAlso (SelectedDateType(cmbStartDateComparison) <> FilterDataDatetimeValue2.eDateType.NotSet)) _
                Or ((chkCompletionDate.Checked = True) AndAlso (SelectedCompletionDateType(cmbCompletionDateComparison) <> FilterDataDatetimeValue2.eDateType.NotSet)) Then

                .Visible = True
                .Tag = StringTable.GetString(1367)

            Else

                .Visible = False
                .Tag = StringTable.GetString(127136)

            End If

        End With

    End Sub

    ''' <summary>
    ''' The target picker must be stored before the menu is connected. Otherwise a preset would land
    ''' in whichever picker was set last.
    ''' </summary>
    Private Sub ShowDatePresetsMenu(ByVal FieldButton As Control, ByVal FieldControl As DateTimePicker)

        _dtpSharedDate = FieldControl

        futureDatesPresetsMenu.Connect(FieldButton)

    End Sub

    ''' <summary>
    ''' Offsets from Today, so the result is at midnight. For example, -7 gives the date a week ago
    ''' at 00:00.
    ''' </summary>
    Private Sub SetDateByDays(ByVal intNumberOfDaysToOffset As Integer)

        _dtpSharedDate.Value = DateAdd(DateInterval.Day, intNumberOfDaysToOffset, System.DateTime.Today)

    End Sub

    ''' <summary>
    ''' `DateAdd` with months clamps to the month's last day. For example, January 31 plus 1 gives
    ''' the end of February.
    ''' </summary>
    Private Sub SetDateByMonths(ByVal intNumberOfMonthsToOffset As Integer)

        _dtpSharedDate.Value = DateAdd(DateInterval.Month, intNumberOfMonthsToOffset, System.DateTime.Today)

    End Sub

    Private Sub OnDueDatePresetsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDueDatePresets.Click

        ShowDatePresetsMenu(btnDueDatePresets, dtpDueDate)

    End Sub

    Private Sub OnStartDatePresetsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartDatePresets.Click

        ShowDatePresetsMenu(btnStartDatePresets, dtpStartDate)

    End Sub

    ''' <summary>
    ''' Zero days uses Now and keeps the current time, while other offsets go through
    ''' `SetDateByDays` and land at midnight.
    ''' </summary>
    Private Sub OnDaysPresetSelected(ByVal sender As Object, ByVal e As DaysPresetArgs) Handles pastDatesPresetsMenu.DaysSelected, futureDatesPresetsMenu.DaysSelected

        If e.Days = 0 Then
            _dtpSharedDate.Value = System.DateTime.Now
        Else
            SetDateByDays(e.Days)
        End If

    End Sub

    ''' <summary>
    ''' With `FirstDay`, the offset starts from the first of the current month. For example, Months
    ''' = -1 on any day in March gives February 1 at midnight.
    ''' </summary>
    Private Sub OnMonthsPresetSelected(ByVal sender As Object, ByVal e As MonthsPresetArgs) Handles pastDatesPresetsMenu.MonthsSelected, futureDatesPresetsMenu.MonthsSelected

        If e.FirstDay = True Then

            _dtpSharedDate.Value = DateAdd(DateInterval.Month, e.Months, _
            New System.DateTime(System.DateTime.Now.Year, System.DateTime.Now.Month, 1))

        Else
            SetDateByMonths(e.Months)
        End If

    End Sub

    Private Sub OnWeekdayPresetSelected(ByVal sender As Object, ByVal e As WeekdayPresetArgs) Handles futureDatesPresetsMenu.NextWeekdaySelected

        ' `.Date` drops the time part of the weekday computed from Now.
        _dtpSharedDate.Value = DateCalc.GetNextWeekdayFromDate(System.DateTime.Now, e.DayOfWeek).Date

    End Sub

    ''' <summary>
    ''' Same picker-then-connect order as `ShowDatePresetsMenu`, but attaching the past-dates menu.
    ''' It is used for completion and creation dates.
    ''' </summary>
    Private Sub ShowPastDatePresetsMenu(ByVal FieldButton As Control, ByVal FieldControl As DateTimePicker)

        _dtpSharedDate = FieldControl

        pastDatesPresetsMenu.Connect(FieldButton)

    End Sub

    Private Sub OnCompletionDatePresetsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompletionDatePresets.Click

        ShowPastDatePresetsMenu(btnCompletionDatePresets, dtpCompletionDate)

    End Sub

    Private Sub OnCreationDatePresetsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreationDatePresets.Click

        ShowPastDatePresetsMenu(btnCreationDatePresets, dtpCreationDate)

    End Sub

    Private WithEvents actListItem As MenuAction

    ''' <summary>
    ''' Hides the menu before repopulating it with items wired to `actListItem`. Each item is then
    ''' checked if its tag value is a key in `ListStatesHash`. Tag stores the list type for
    ''' `OnListMenuItemClicked`.
    ''' </summary>
    Private Sub ShowListContextMenu(ByVal ListType As eListType, ByVal modelList As FilterModel2, ByVal ListStatesHash As Dictionary(Of BarItemTag, Integer), ByVal PrivacyControlButton As Button)

        _listContextMenu.Hide()

        modelList.GetReportItems().PopulateToolStrip(_listContextMenu, actListItem)

        For Each item As ComponentModel.Component In actListItem

            ' Only `ToolStripMenuItem` entries carry a `BarItemTag`, so other components are
            ' skipped.
            If TypeOf (item) Is ToolStripMenuItem Then

                With DirectCast(item, ToolStripMenuItem)

                    ' A new `BarItemTag` is built from the tag's value and used as the dictionary
                    ' lookup key.
                    Dim CIDItem As BarItemTag = New BarItemTag(CType(.Tag, BarItemTag).Value)
                    .Checked = ListStatesHash.ContainsKey(CIDItem)

                End With

            End If

        Next

        _listContextMenu.Tag = ListType
        _listContextMenu.Show(PrivacyControlButton, ToolTipBinder.fcMakeMediumX, ToolStripDropDownDirection.BelowRight)

    End Sub

    ''' <summary>
    ''' Picks the model, count dictionary and label from the list type stored in the menu's Tag. An
    ''' unexpected type logs a programmer warning and falls back to types.
    ''' </summary>
    Private Sub OnListMenuItemClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles actListItem.Click

        Dim menuitem As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)

        If menuitem IsNot Nothing Then

            With menuitem

                Dim WorkingList As Dictionary(Of BarItemTag, Integer) = Nothing
                Dim ControlToWorkWith As Label = Nothing
                Dim workingModelList As FilterModel2 = Nothing

                Select Case CType(_listContextMenu.Tag, eListType)

                    Case eListType.ModelTypes
                        workingModelList = DataModels.ModelTypes
                        WorkingList = _optionCountsFirst
                        ControlToWorkWith = lblSelectedTypes

                    Case eListType.ModelContacts
                        workingModelList = DataModels.ModelContacts
                        WorkingList = _optionCountsSecond
                        ControlToWorkWith = lblSelectedContacts

                    Case eListType.ModelContexts
                        workingModelList = DataModels.ModelContexts
                        WorkingList = _optionCountsThird
                        ControlToWorkWith = lblSelectedContexts

                    Case eListType.ModelStatuses
                        workingModelList = DataModels.ModelStatuses
                        WorkingList = _optionCountsFourth
                        ControlToWorkWith = lblSelectedStatuses

                    Case Else
                        Logger.WarnProgrammer(StringTable.GetString(113539), Nothing)
                        workingModelList = DataModels.ModelTypes
                        WorkingList = _optionCountsFirst
                        ControlToWorkWith = lblSelectedTypes

                End Select

                ' The check state is flipped here first, so the test below sees the new state.
                .Checked = Not .Checked

                Dim CIDItem As New BarItemTag(CType(.Tag, BarItemTag).Value)

                If .Checked = True Then
                    ' Indexer assignment overwrites any existing entry, so the stored count is
                    ' refreshed rather than duplicated.
                    WorkingList(CIDItem) = GetNumberOfItemsUsingListElement(workingModelList, CIDItem)
                Else
                    ' `Dictionary.Remove` returns False without error when the key is absent.
                    WorkingList.Remove(CIDItem)
                End If

                ' Refreshes the label from the updated dictionary.
                UpdateListChecklist(workingModelList, WorkingList, ControlToWorkWith)

            End With

        End If

    End Sub

End Class
