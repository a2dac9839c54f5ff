' Drives the options window's page navigation and the behaviour of the controls on its pages.
' Choosing an item in lvOptions, by clicking or with Ctrl+Tab or Ctrl+Shift+Tab, sets
' _pendingItem. ShowSelectedOptionPanel then maps that item to its group box, swaps visibility
' with the box previously held in _optionsGroup, and reselects the item in the list. The startup
' checkboxes cascade: auto start enables hide-on-startup, and hide-on-startup hides and forces the
' minimized option. Font link labels keep their font in Tag as a five-character size prefix
' followed by the font name, which FormatFontDescriptor writes and GetFontNameFromTag and
' GetFontSizeFromTag read back.
Option Explicit On
Imports Tellenia.Stdlw
Imports ComponentOwl.BetterListView

Partial Friend Class OptionsForm
    Inherits OptionsFormBase

    ' Sets the padding of the option items in the details layout
    Private Sub ConfigureDetailsLayout()
        With lvOptions.LayoutItemsDetails
            .ElementInnerPadding = New Padding(0)
            .ElementOuterPadding = New Size(0, 0)
            ' Element, outer and text padding are all zero; only images keep a one-pixel margin on
            ' each side.
            .ImagePadding = New Padding(1, 1, 1, 1)
            .TextPadding = New Padding(0)
        End With
    End Sub


    ''' <summary>
    ''' Gets the item next to a given item in the given direction, circling around if needed.
    ''' Marked items are skipped.
    ''' </summary>
    Private Function FindNavigableItem(ByVal Item As BetterListViewItem, ByVal ForwardDirection As Boolean) As BetterListViewItem
        Dim NextItem As BetterListViewItem
        If (ForwardDirection) Then
            ' The end of the list is found by looking the item up by Name, while the step uses
            ' Item.Index directly. Both refer to the same item as long as item names are unique.
            ' With 5 items, forward from index 4 gives index 0, and backward from index 0 gives
            ' index 4.
            If (lvOptions.Items(Item.Name).Index = lvOptions.Items.Count - 1) Then
                NextItem = lvOptions.Items(0) ' Circling around
            Else
                NextItem = lvOptions.Items(Item.Index + 1)
            End If
        Else
            If (lvOptions.Items(Item.Name).Index = 0) Then
                NextItem = lvOptions.Items(lvOptions.Items.Count - 1) ' Circling around
            Else
                NextItem = lvOptions.Items(Item.Index - 1)
            End If
        End If
        ' An item whose Tag matches the marker string StringTable.a(127136) is skipped by
        ' recursing one more step in the same direction. For example, forward from index 1 with
        ' index 2 marked lands on index 3.
        If (NextItem.Tag IsNot Nothing AndAlso NextItem.Tag.ToString() = StringTable.a(127136)) Then
            Return FindNavigableItem(NextItem, ForwardDirection)
        End If
        Return NextItem
    End Function

    Private Sub HandleNavigationKeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+Tab selects the next option item
        If (e.Modifiers = Keys.Control And e.KeyCode = Keys.Tab) Then
            ' Navigation starts from _pendingItem. ShowSelectedOptionPanel then selects that item
            ' in the list. If that raises ItemSelectionChanged, OnOptionItemSelected finds the
            ' item already equals _pendingItem and does nothing.
            Me._pendingItem = FindNavigableItem(Me._pendingItem, True)
            ShowSelectedOptionPanel()
            ' Ctrl+Shift+Tab selects the previous option item
        ElseIf (e.Modifiers = (Keys.Shift Or Keys.Control) And e.KeyCode = Keys.Tab) Then
            ' Modifiers are compared for equality, so Ctrl+Shift+Tab does not match the Ctrl-only
            ' branch above and falls through to here.
            Me._pendingItem = FindNavigableItem(Me._pendingItem, False)
            ShowSelectedOptionPanel()
        ElseIf (e.Modifiers = Keys.Control And e.KeyCode = Keys.Enter) Then
            ' Suppressing the key press keeps the focused control from also receiving Ctrl+Enter
            ' before h is called with no sender or arguments.
            e.SuppressKeyPress = True
            h(Nothing, Nothing)
        End If
    End Sub

    ' Updates the appearance of the list and shows the group box of Me._pendingItem
    Private Sub ShowSelectedOptionPanel()
        Dim Item As BetterListViewItem

        ' This call with False is paired with the call with True at the end, around the group box
        ' swap and the list reselection.
        ControlLoadHelper.SuspendOrResumeLayout(Me, False, True)
        ' At this point _optionsGroup still holds the box shown before, so the old page is hidden
        ' first.
        _optionsGroup.Visible = False
        Dim GpCurrentlySelectedOptionGroupBox As System.Windows.Forms.GroupBox = New GroupBox()
        ' The assignment keeps a reference to the previous box so it can be compared after
        ' _optionsGroup is reassigned below.
        GpCurrentlySelectedOptionGroupBox = _optionsGroup

        ' A marked item falls back to the first item
        If (Me._pendingItem.Tag IsNot Nothing AndAlso Me._pendingItem.Tag.ToString() = StringTable.a(127136)) Then
            ' FindNavigableItem never returns a marked item, so this check matters for items that
            ' arrive by other paths, such as OnOptionItemSelected.
            Me._pendingItem = lvOptions.Items(0)
        End If

        ' Set the group box to the one of the selected item
        If (Me._pendingItem.Name = StringTable.a(179354)) Then _optionsGroup = gpGeneral
        If (Me._pendingItem.Name = StringTable.a(179337)) Then _optionsGroup = gpHotkeys
        If (Me._pendingItem.Name = StringTable.a(179388)) Then _optionsGroup = gpNewTasks
        If (Me._pendingItem.Name = StringTable.a(172862)) Then _optionsGroup = gpTaskView
        If (Me._pendingItem.Name = StringTable.a(172520)) Then _optionsGroup = gpTree
        If (Me._pendingItem.Name = StringTable.a(52809)) Then _optionsGroup = gpNotes
        If (Me._pendingItem.Name = StringTable.a(60154)) Then _optionsGroup = gpAttachments
        If (Me._pendingItem.Name = StringTable.a(179420)) Then _optionsGroup = gpSubtasks
        If (Me._pendingItem.Name = StringTable.a(179437)) Then _optionsGroup = gpReminder
        If (Me._pendingItem.Name = StringTable.a(179993)) Then _optionsGroup = gpRecurrence
        If (Me._pendingItem.Name = StringTable.a(179979)) Then _optionsGroup = gpEncryption
        If (Me._pendingItem.Name = StringTable.a(180016)) Then _optionsGroup = gpProxy
        If (Me._pendingItem.Name = StringTable.a(179393)) Then _optionsGroup = gpStickyNotes
        If Me._pendingItem Is lviScheduler Then _optionsGroup = gpScheduler
        ' If nothing matched, this shows the same box hidden above again, and the comparison below
        ' then leaves it visible.
        _optionsGroup.Visible = True

        ' Hide the last visible group box
        If (_optionsGroup IsNot GpCurrentlySelectedOptionGroupBox) Then GpCurrentlySelectedOptionGroupBox.Visible = False

        ' Pairing BeginUpdate and EndUpdate in Try/Finally keeps the list's update state balanced
        ' even if a selection change throws.
        lvOptions.BeginUpdate()
        Try
            ' Select only the current item
            For Each Item In lvOptions.Items
                ' Matching is by Name, and the matching item also becomes the focused item.
                If Item.Name <> Me._pendingItem.Name Then
                    Item.Selected = False
                Else
                    Item.Selected = True
                    lvOptions.FocusedItem = Item
                End If
            Next
        Finally
            lvOptions.EndUpdate()
        End Try

        ControlLoadHelper.SuspendOrResumeLayout(Me, True, True)
    End Sub

    Private Sub OnOptionItemSelected(sender As Object, e As BetterListViewItemSelectionChangedEventArgs) Handles lvOptions.ItemSelectionChanged
        ' Selection changes also fire when items are deselected. With nothing selected the handler
        ' returns and the current page stays shown.
        If lvOptions.SelectedItems.Count = 0 Then Exit Sub
        Dim NewSelectedItem As BetterListViewItem = lvOptions.SelectedItems(0)

        ' Verify that it's a new selection
        If (NewSelectedItem IsNot Me._pendingItem) Then
            ' Within this file, _sharedItem is updated only on this path, not by keyboard
            ' navigation.
            _sharedItem = NewSelectedItem
            Me._pendingItem = NewSelectedItem
            ShowSelectedOptionPanel()
        End If
    End Sub

    Private Sub OnHideOnStartupCheckedChanged(sender As Object, e As EventArgs) Handles chkHideOnWindowsStartup.CheckedChanged
        ' Skipped while IsLoading, so loading saved values does not run the cascade.
        ' UpdateStartupOptionsState applies the same rules in one call.
        If IsLoading Then Exit Sub
        ' Hiding on startup implies starting minimized, so the box is forced checked and hidden.
        ' Unchecking restores the stored StartupMinimized value rather than whatever the box last
        ' showed.
        If (chkHideOnWindowsStartup.Checked = True) Then
            chkMinimized.Visible = False
            chkMinimized.Checked = True ' Override the setting value
        Else
            ' Restore the setting
            chkMinimized.Checked = AppContext.Settings.z.ca.StartupMinimized
            chkMinimized.Visible = True
        End If
    End Sub

    Private Sub OnAutoStartCheckedChanged(sender As Object, e As EventArgs) Handles chkAutomaticallyStartWithWindows.CheckedChanged
        If IsLoading Then Exit Sub
        ' Only Enabled changes. A checked hide-on-startup box stays checked while disabled, and
        ' chkMinimized stays hidden.
        If (chkAutomaticallyStartWithWindows.Checked = True) Then
            chkHideOnWindowsStartup.Enabled = True
        Else
            chkHideOnWindowsStartup.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the rules of both checkbox handlers together, without their IsLoading guard.
    ''' </summary>
    Private Sub UpdateStartupOptionsState()
        If (chkAutomaticallyStartWithWindows.Checked) Then
            chkHideOnWindowsStartup.Enabled = True
        Else
            chkHideOnWindowsStartup.Enabled = False
        End If

        If (chkHideOnWindowsStartup.Checked) Then
            chkMinimized.Visible = False
            chkMinimized.Checked = True ' Override the setting value
        Else
            ' Restore the setting
            chkMinimized.Checked = AppContext.Settings.z.ca.StartupMinimized
            chkMinimized.Visible = True
        End If
    End Sub

    ' Displays the file name from the full file path and the path in a tooltip
    Private Sub UpdateDefaultDatabaseLabel()
        ' The full path is kept in the label's Tag, so Tag must be set before this runs because
        ' ToString is called on it.
        lblDefaultDatabaseFile.Text = IO.Path.GetFileName(lblDefaultDatabaseFile.Tag.ToString())
        ToolTipMain.SetToolTip(lblDefaultDatabaseFile, lblDefaultDatabaseFile.Tag.ToString())
    End Sub

    Private Sub RefreshDefaultDatabaseFile(sender As Object, e As EventArgs) Handles btnSetCurrent.Click
        ' When no repository is open, the label keeps its previous path.
        If DataAccess.DbManager.IsRepositoryOpen Then
            lblDefaultDatabaseFile.Tag = DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath
            UpdateDefaultDatabaseLabel()
        End If
    End Sub

    Private Function ShowFontDialog() As Boolean
        Try
            ' An ArgumentException from this call shows a message and returns False, so callers
            ' leave their labels unchanged.
            HotkeyFormatter.g(fdFontDialog, Me)
            ' Success
            Return True
        Catch ex As ArgumentException
            MessageService.a(Me).ShowExclamation(StringTable.a(199629), Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' CStr(9) gives "9", which is padded to "9" plus four spaces before the name. CStr(10.25)
    ''' gives "10.25", which fits exactly. A longer size text such as 8.333333 is cut to "8.333".
    ''' </summary>
    Private Function FormatFontDescriptor(ByVal FontSize As Single, ByVal FontName As String) As String
        ' The size format is a hidden string, so Format would give only its token: the size goes in
        ' as it is, padded to the five characters GetFontSizeFromTag reads back.
        Return Strings.Left(CStr(FontSize).PadRight(5), 5) & FontName
    End Function

    Private Function GetSelectedFontDescription() As String
        Try
            ' If reading the dialog's font throws ArgumentException, the same message as in
            ' ShowFontDialog is shown and a fixed string from StringTable.a is returned.
            Return BuildFontDescription(fdFontDialog.Font.Name, fdFontDialog.Font.Size)
        Catch ex As ArgumentException
            MessageService.a(Me).ShowExclamation(StringTable.a(199629), Nothing)
            Return StringTable.a(199229)
        End Try
    End Function

    Private Function BuildFontDescription(ByVal fontName As String, ByVal fontSize As Single) As String
        ' The result is the name, a separator string, the size converted by CType, and a suffix
        ' string. It is only display text; Tag holds the form that can be read back.
        Return fontName & StringTable.a(38881) & CType(fontSize, String) & StringTable.a(199212)
    End Function

    Private Function GetFontNameFromTag(ByVal LinkLabelCtrl As LinkLabel) As String
        ' Drops the five-character size prefix. For example, "9" followed by four spaces and
        ' FontName yields FontName.
        Return Strings.Right(LinkLabelCtrl.Tag.ToString(), Len(LinkLabelCtrl.Tag.ToString()) - 5)
    End Function

    Private Function GetFontSizeFromTag(ByVal LinkLabelCtrl As LinkLabel) As Single
        ' Converts the five-character prefix to Single. A prefix that is not numeric makes the
        ' conversion throw, which OnTaskViewFontLinkClicked catches and logs.
        Return CType(Strings.Left(LinkLabelCtrl.Tag.ToString(), 5), Single)
    End Function

    ' Creates a font from a tagged link label
    Private Function GetFontFromLink(ByVal LinkLabelCtrl As LinkLabel) As Font
        ' Exceptions from reading the Tag are not caught here and reach the caller.
        Return FontFactory.a(GetFontNameFromTag(LinkLabelCtrl), GetFontSizeFromTag(LinkLabelCtrl), False)
    End Function

    Private Sub PickLabelBackColor(sender As Object, e As EventArgs) Handles lblTaskViewFontColorBox.Click, lblTreeFontColorBox.Click, lblNotesFontColorBox.Click, lblAttachmentsFontColorBox.Click
        ' The clicked label's BackColor is the color being edited: it seeds cdColorDialog and
        ' receives the dialog's Color afterwards.
        cdColorDialog.Color = CType(sender, Label).BackColor
        AppContext.Settings.g.i(Me, cdColorDialog)
        CType(sender, Label).BackColor = cdColorDialog.Color
    End Sub

    Private Sub ChooseLabelColor(sender As Object, e As EventArgs) Handles lblTaskViewBackColorBox.Click, lblTreeBackColorBox.Click, lblNotesBackColorBox.Click, lblTaskViewPercentDoneColorBox.Click, lblAttachmentsBackColorBox.Click, lblStickyNotesColorBox.Click
        Using dlg As ColorPickerForm = New ColorPickerForm()
            ' Only an OK result changes the label, and Using disposes the picker in every case.
            If dlg.ShowColorPicker(Me, CType(sender, Label).BackColor) = DialogResult.OK Then
                CType(sender, Label).BackColor = dlg.SelectedColor
            End If
        End Using

    End Sub

    Private Sub UpdateAttachmentsFontLabel(sender As Object, e As EventArgs) Handles btnDefaultAttachmentsFont.Click
        ' Text and Tag are built from the same name and size, so the Tag matches what
        ' GetFontFromLink later reads.
        lblAttachmentsFontDetails.Text = BuildFontDescription(StringTable.a(26974), 9.0F)
        lblAttachmentsFontDetails.Tag = FormatFontDescriptor(9.0F, StringTable.a(26974))
        lblAttachmentsFontColorBox.BackColor = DefaultBackColor
        lblAttachmentsBackColorBox.BackColor = DefaultForeColor
    End Sub

    Private Sub UpdateNotesFontLabel(sender As Object, e As EventArgs) Handles btnDefaultNotesFont.Click
        ' Notes reset to LargeFontSize, whereas the other reset handlers use 9.
        lblNotesFontDetails.Text = BuildFontDescription(StringTable.a(26974), LargeFontSize)
        lblNotesFontDetails.Tag = FormatFontDescriptor(LargeFontSize, StringTable.a(26974))
        lblNotesFontColorBox.BackColor = DefaultBackColor
        lblNotesBackColorBox.BackColor = DefaultForeColor
    End Sub

    Private Sub UpdateTreeFontLabel(sender As Object, e As EventArgs) Handles btnDefaultTreeFont.Click
        ' Index 1 is the reset icon size, so cmbTreeIconSize must hold at least two items.
        cmbTreeIconSize.SelectedIndex = 1
        lblTreeFontDetails.Text = BuildFontDescription(StringTable.a(26974), 9.0F)
        lblTreeFontDetails.Tag = FormatFontDescriptor(9.0F, StringTable.a(26974))
        lblTreeFontColorBox.BackColor = DefaultBackColor
        lblTreeBackColorBox.BackColor = DefaultForeColor
    End Sub

    Private Sub UpdateTaskViewFontLabel(sender As Object, e As EventArgs) Handles btnDefaultTaskViewFont.Click
        lblTaskViewFontDetails.Text = BuildFontDescription(StringTable.a(26974), 9.0F)
        lblTaskViewFontDetails.Tag = FormatFontDescriptor(9.0F, StringTable.a(26974))
        lblTaskViewFontColorBox.BackColor = DefaultBackColor
        lblTaskViewBackColorBox.BackColor = DefaultForeColor
        ' Only the task view reset also restores a percent-done color.
        lblTaskViewPercentDoneColorBox.BackColor = DefaultHighlightColor
    End Sub

    Private Sub OnNewTasksModeChanged(sender As Object, e As EventArgs) Handles chkGlobalHotkeyUseSameToDoListForNewTasks.CheckedChanged
        ' Re-running the refresh updates the visibility of the hotkey to-do list controls, which
        ' depends on this checkbox.
        RefreshToDoListSelections()
    End Sub

    Private Sub BindHotkeyComboBoxes()

        Dim Modifiers As ArrayList

        ' Define combo boxes
        With cmbShowHotkey
            ' Every combo in this method gets the same DisplayMember and ValueMember strings, set
            ' before DataSource is assigned.
            .DisplayMember = StringTable.a(85157)
            .ValueMember = StringTable.a(85201)
        End With
        cmbShowHotkey.DataSource = HotkeyFormatter.aexh

        ' Define combo boxes
        With cmbAddTaskHotkey
            .DisplayMember = StringTable.a(85157)
            .ValueMember = StringTable.a(85201)
        End With
        cmbAddTaskHotkey.DataSource = HotkeyFormatter.aexi

        ' Define combo boxes
        With cmbCreateTaskFromSelectedTextHotkey
            .DisplayMember = StringTable.a(85157)
            .ValueMember = StringTable.a(85201)
        End With
        cmbCreateTaskFromSelectedTextHotkey.DataSource = HotkeyFormatter.n

        ' Define combo boxes
        With cmbStickyNotesHotkey
            .DisplayMember = StringTable.a(85157)
            .ValueMember = StringTable.a(85201)
        End With
        cmbStickyNotesHotkey.DataSource = HotkeyFormatter.o

        With cmbShowHotkeyModifiers
            .DisplayMember = StringTable.a(85157)
            .ValueMember = StringTable.a(85201)
        End With
        ' Modifiers is filled again from k() for each combo instead of reusing the earlier result.
        ' Two combos bound to one list object would share a CurrencyManager and change selection
        ' together.
        Modifiers = HotkeyFormatter.k()
        cmbShowHotkeyModifiers.DataSource = Modifiers

        With cmbAddTaskHotkeyModifiers
            .DisplayMember = StringTable.a(85157)
            .ValueMember = StringTable.a(85201)
        End With
        Modifiers = HotkeyFormatter.k()
        cmbAddTaskHotkeyModifiers.DataSource = Modifiers


        With cmbCreateTaskFromSelectedTextHotkeyModifiers
            .DisplayMember = StringTable.a(85157)
            .ValueMember = StringTable.a(85201)
        End With
        Modifiers = HotkeyFormatter.k()
        cmbCreateTaskFromSelectedTextHotkeyModifiers.DataSource = Modifiers

        With cmbStickyNotesHotkeyModifiers
            .DisplayMember = StringTable.a(85157)
            .ValueMember = StringTable.a(85201)
        End With
        Modifiers = HotkeyFormatter.k()
        cmbStickyNotesHotkeyModifiers.DataSource = Modifiers
    End Sub

    ' Show changes in link labels
    Private Sub OnTaskViewFontLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblTaskViewFontDetails.LinkClicked
        ' Update current font
        Try
            ' Seeds the dialog with the label's current font. If the Tag cannot be read, the error
            ' is logged and the dialog opens with whatever font it held before.
            fdFontDialog.Font = GetFontFromLink(lblTaskViewFontDetails)
        Catch ex As Exception
            Logger.d().b(ex)
        End Try

        ' Change the control
        If ShowFontDialog() Then
            lblTaskViewFontDetails.Text = GetSelectedFontDescription()
            ' Tag is rebuilt in the five-character size format from the chosen font, alongside the
            ' display text.
            lblTaskViewFontDetails.Tag = FormatFontDescriptor(fdFontDialog.Font.Size, fdFontDialog.Font.Name)
        End If
    End Sub

    Private Sub OnTaskViewColorDueDatesChanged(sender As Object, e As EventArgs) Handles chkTaskViewColorDueDatesAndStartDates.CheckedChanged
        ' The customize link is shown only while due and start date coloring is on.
        lblTaskViewCustomizeDueDateColors.Visible = chkTaskViewColorDueDatesAndStartDates.Checked
    End Sub

    ' Show the due date dialog
    Private Sub OnCustomizeDueDateColorsClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblTaskViewCustomizeDueDateColors.LinkClicked
        Using dlg As DueDateDialog = New DueDateDialog()

            ' The two column display names are placed into the title. The checkbox's Tag picks
            ' which names appear and whether due-date editing is enabled.
            Dim DueDay As String = DataModels.ModelColumns.d(TaskColumns.eColumns.DueDate).DisplayName
            Dim Today As String = DataModels.ModelColumns.d(TaskColumns.eColumns.StartDate).DisplayName
            Dim AddArgument As String = chkTaskViewColorDueDatesAndStartDates.Tag.ToString()
            Select Case AddArgument
                Case StringTable.a(198478)
                    dlg.Text = String.Format(StringTable.a(199203), DueDay, Today)
                    dlg.DueDateEnabled = True
                Case StringTable.a(13185)
                    dlg.Text = StringTable.a(197221) & DueDay & StringTable.a(199234)
                    dlg.DueDateEnabled = True
                Case StringTable.a(14484)
                    dlg.Text = StringTable.a(197221) & Today & StringTable.a(199234)
                    dlg.DueDateEnabled = False
                ' Any unmatched Tag gets the same title and state as the StringTable.a(13185)
                ' case.
                Case Else
                    dlg.Text = StringTable.a(197221) & DueDay & StringTable.a(199234)
                    dlg.DueDateEnabled = True
            End Select

            dlg.ShowDialog(Me)
        End Using
    End Sub

    ' Fills the auto archive age combo box
    Private Sub LoadAutoArchiveAges()
        Dim DateOptions As ArrayList = New ArrayList()
        ' The first argument is the value bound through ValueMember. The entries are added in
        ' ascending order of that value.
        DateOptions.Add(New HotkeyFormatter.ComboItem(0, StringTable.a(199288)))
        DateOptions.Add(New HotkeyFormatter.ComboItem(1, StringTable.a(199284)))
        DateOptions.Add(New HotkeyFormatter.ComboItem(2, StringTable.a(199265)))
        DateOptions.Add(New HotkeyFormatter.ComboItem(3, StringTable.a(199314)))
        DateOptions.Add(New HotkeyFormatter.ComboItem(7, StringTable.a(199311)))
        DateOptions.Add(New HotkeyFormatter.ComboItem(14, StringTable.a(199352)))
        DateOptions.Add(New HotkeyFormatter.ComboItem(30, StringTable.a(199338)))
        DateOptions.Add(New HotkeyFormatter.ComboItem(60, StringTable.a(199332)))
        DateOptions.Add(New HotkeyFormatter.ComboItem(90, StringTable.a(199382)))
        DateOptions.Add(New HotkeyFormatter.ComboItem(180, StringTable.a(199360)))
        DateOptions.Add(New HotkeyFormatter.ComboItem(365, StringTable.a(199411)))

        With cmbTaskViewAutoArchiveAge
            .DisplayMember = StringTable.a(85157)
            .ValueMember = StringTable.a(85201)
            ' DataSource is assigned last, after both member names.
            .DataSource = DateOptions
        End With
    End Sub

    Private Sub OnAutoArchiveCheckedChanged(sender As Object, e As EventArgs) Handles chkTaskViewAutoArchiveEnabled.CheckedChanged
        ' _initialized acts as a one-shot flag: when set, the next CheckedChanged is ignored and
        ' the flag cleared. The branch below sets it before unchecking, so the handler's own
        ' uncheck does not run the check again.
        If _initialized Then
            _initialized = False
            Exit Sub
        End If
        ' When ax returns True for AutoArchive, the check is reverted. During loading nothing more
        ' happens; otherwise bd is called with this form.
        If AppServices.FeatureManager.ax(eFeature.AutoArchive) Then
            ' Undo the check change if there is no access
            _initialized = True
            chkTaskViewAutoArchiveEnabled.Checked = False
            If (IsLoading) Then Exit Sub
            AppServices.FeatureManager.bd(Me, eFeature.AutoArchive)
            Exit Sub
        End If
        ' Reached only when the checkbox was not reverted, so the age combo follows the checkbox
        ' state.
        cmbTaskViewAutoArchiveAge.Enabled = chkTaskViewAutoArchiveEnabled.Checked
    End Sub

    Private Sub RefreshToDoListSelections()
        Dim NoToDoList As Guid?

        ' When f() equals SpecificToDoList and p() has no value, or its value fails
        ' ModelTree.IsToDoList, g receives CurrentlySelectedToDoList and q receives NoToDoList.
        ' NoToDoList is never assigned, so it has no value.
        If DataModels.ModelSettings.f() = RecurrenceSettings.eNewTasksToDoListMode.SpecificToDoList Then
            If Not DataModels.ModelSettings.p().HasValue OrElse Not DataModels.ModelTree.IsToDoList(DataModels.ModelSettings.p().Value) Then
                DataModels.ModelSettings.g(RecurrenceSettings.eNewTasksToDoListMode.CurrentlySelectedToDoList)
                DataModels.ModelSettings.q(NoToDoList)
            End If
        End If

        ' The same check for the h() and n() pair, applied only when j() is true.
        If DataModels.ModelSettings.j() AndAlso DataModels.ModelSettings.h() = RecurrenceSettings.eNewTasksToDoListMode.SpecificToDoList Then
            If Not DataModels.ModelSettings.n().HasValue OrElse Not DataModels.ModelTree.IsToDoList(DataModels.ModelSettings.n().Value) Then
                DataModels.ModelSettings.i(RecurrenceSettings.eNewTasksToDoListMode.CurrentlySelectedToDoList)
                DataModels.ModelSettings.o(NoToDoList)
            End If
        End If

        ' an receives each link label together with values read after the corrections above, so it
        ' sees the adjusted state.
        an(linklblNewTasksToDoList, DataModels.ModelSettings.f(), DataModels.ModelSettings.p())
        an(linklblGlobalHotkeysToDoList, DataModels.ModelSettings.h(), DataModels.ModelSettings.n())

        ' The second label and its link are hidden while the same-list checkbox is checked.
        lblGlobalHotkeysToDoList.Visible = Not chkGlobalHotkeyUseSameToDoListForNewTasks.Checked
        linklblGlobalHotkeysToDoList.Visible = Not chkGlobalHotkeyUseSameToDoListForNewTasks.Checked
    End Sub

End Class
