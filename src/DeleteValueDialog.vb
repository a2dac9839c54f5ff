' A dialog that asks for a replacement value when one or more lookup entries (context, task group,
' priority, status or contact) are deleted from tasks. The caller sets DeletedValues and
' DefaultValue, calls ShowDeleteDialog with an owner and a combo type, and on OK reads NewValue.
' ShowDeleteDialog picks the data model for the combo type, builds the header and label texts from
' the column's custom name or built-in wording, and fills uiInputValue through the model's list
' filler. If a remembered setting says to use the empty value and the model allows empty, it
' returns OK without showing the form. On an OK close, the form stores the checkbox state for that
' combo type, and the checkbox handler locks the selection to an empty value while it is checked.
Partial Friend Class DeleteValueDialog
#Region " Properties "

    ''' <summary>
    ''' Must hold a non-Nothing array before ShowDeleteDialog is called, because its Length is read
    ''' first. With several entries, only the first one is turned into display text for the label.
    ''' </summary>
    Public Property DeletedValues() As Guid()
        Get
            Return _DeletedValue
        End Get
        Set(ByVal value As Guid())
            _DeletedValue = value
        End Set
    End Property
    Private _DeletedValue() As Guid

    ''' <summary>
    ''' Preselected in the combo unless the model can be empty and this tag's Value has no value.
    ''' ShowDeleteDialog reads DefaultValue.Value, so this must be set before the call.
    ''' </summary>
    Public Property DefaultValue() As BarItemTag
        Get
            Return _DefaultValue
        End Get
        Set(ByVal value As BarItemTag)
            _DefaultValue = value
        End Set
    End Property
    Private _DefaultValue As BarItemTag

    ''' <summary>
    ''' Reads the live selection, so it reflects either the user's choice, the index 0 entry picked
    ''' on the auto-accept path, or the empty tag forced by the remember checkbox.
    ''' </summary>
    Public ReadOnly Property NewValue() As BarItemTag
        Get
            Return uiInputValue.GetSelectedValue()
        End Get
    End Property
#End Region 'Properties

#Region " Members "
    ''' <summary>
    ''' Assigned by the Case that matches the combo type in ShowDeleteDialog. FormClosing and the
    ''' rest of ShowDeleteDialog depend on it, so ShowDeleteDialog must run before the form is
    ''' shown.
    ''' </summary>
    Private mModel As FilterModel2
    ''' <summary>
    ''' Key under which the "set to empty on delete" behavior is read in ShowDeleteDialog and
    ''' written in FormClosing.
    ''' </summary>
    Private mComboType As Tellenia.frmSelectNewValueFromCombo_eComboType
#End Region 'Members

#Region " Methods "
    ''' <summary>
    ''' Writes the text that mModel returns for the first deleted Guid into the caller's variable.
    ''' mModel must already be set for the current combo type, which is why each Case assigns the
    ''' model before calling this.
    ''' </summary>
    Private Sub FindDeletedValue(ByRef Value As String)
        Value = mModel.GetByGuid(DeletedValues(0))
    End Sub

    Public Function ShowDeleteDialog(ByVal Owner As Form, ByVal ComboType As Tellenia.frmSelectNewValueFromCombo_eComboType) As DialogResult

        ' An empty array shows nothing and touches no model or setting; the caller gets Cancel.
        If DeletedValues.Length = 0 Then Return DialogResult.Cancel

        'Base values
        Me.mComboType = ComboType
        ' Chooses the plural titles and texts. A count of 1 gives the singular wording, which
        ' names the deleted value.
        Dim MultipleOptions As Boolean = DeletedValues.Length > 1
        ' Filled by FindDeletedValue in each Case; it stays empty only if no Case matches.
        Dim CurrentValue As String = ""

        Select Case ComboType
            Case Tellenia.frmSelectNewValueFromCombo_eComboType.Context
                Me.uiFormHeader.Image = My.Resources.Delete_Context_48

                'Model and current pointer
                Me.mModel = DataModels.ModelContexts  'Find model
                FindDeletedValue(CurrentValue) 'Find current context

                ' When the task column has a custom display name, that name replaces the built-in
                ' wording, and the same custom texts are used for one or many deleted values. For
                ' example, a display name "Area" gives the title "Delete Area".
                Dim cc = DataModels.ModelColumns.GetColumn(TaskColumns.eColumns.Context)
                If cc.HasCustomName Then
                    'Custom name
                    Dim uName As String = cc.DisplayName
                    Me.uiFormHeader.Title = "Delete " & uName
                    Me.uiFormHeader.Description = "Some " & uName & " are deleted. Some tasks will no longer have a " & uName & " set. Please select a replacement value. Use the checkbox to remember your choice and skip this step in the future."
                    Me.uiLabelValue.Text = "Set the " & uName & " of tasks that were associated with " & CurrentValue & "" & uName & " to: "
                Else
                    'Default name
                    If MultipleOptions Then
                        Me.uiFormHeader.Title = "Delete Contexts"
                    Else
                        Me.uiFormHeader.Title = "Delete Context"
                    End If
                    If MultipleOptions Then
                        Me.uiFormHeader.Description = "Some contexts are deleted. Some tasks will no longer have a context set. Please select a replacement value. Use the checkbox to remember your choice and skip this step in the future."
                        Me.uiLabelValue.Text = "Set the context of associated tasks to"
                    Else
                        Me.uiFormHeader.Description = "The current context is deleted. Associated tasks will no longer have a context associated with them. Please select a replacement context. Use the checkbox to remember your choice and skip this step in the future."
                        Me.uiLabelValue.Text = "Set the context of tasks that were associated with " & CurrentValue & " to:"
                    End If
                End If
            ' Same pattern as Context: model, current value, then custom-name or default texts.
            ' The built-in wording here calls the values task groups.
            Case Tellenia.frmSelectNewValueFromCombo_eComboType.Type
                Me.uiFormHeader.Image = My.Resources.Delete_Type_48

                'Model and current pointer
                Me.mModel = DataModels.ModelTypes  'Find model
                FindDeletedValue(CurrentValue)

                Dim cc = DataModels.ModelColumns.GetColumn(TaskColumns.eColumns.Type)
                If cc.HasCustomName Then
                    'Custom name
                    Dim uName As String = cc.DisplayName
                    Me.uiFormHeader.Title = "Delete " & uName
                    Me.uiFormHeader.Description = "Some " & uName & " are deleted. Some tasks will no longer have a " & uName & " set. Please select a replacement value. Use the checkbox to remember your choice and skip this step in the future."
                    Me.uiLabelValue.Text = "Set the " & uName & " of tasks that were associated with " & CurrentValue & "" & uName & " to: "
                Else
                    'Default name
                    If MultipleOptions Then
                        Me.uiFormHeader.Title = "Delete Task Groups"
                    Else
                        Me.uiFormHeader.Title = "Delete Task Group"
                    End If
                    If MultipleOptions Then
                        Me.uiFormHeader.Description = "Some task groups are deleted. Some tasks will no longer have a task group set. Please select a replacement value. Use the checkbox to remember your choice and skip this step in the future."
                        Me.uiLabelValue.Text = "Set the task group of associated tasks to"
                    Else
                        Me.uiFormHeader.Description = "The current task group is deleted. Associated tasks will no longer have a task group associated with them. Please select a replacement task group. Use the checkbox to remember your choice and skip this step in the future."
                        Me.uiLabelValue.Text = "Set the task group of tasks that were associated with " & CurrentValue & " to:"
                    End If
                End If
            ' Priority follows the same steps with the priorities model and the Priority column.
            Case Tellenia.frmSelectNewValueFromCombo_eComboType.Priority
                Me.uiFormHeader.Image = My.Resources.Delete_Priority_48

                'Model and current pointer
                Me.mModel = DataModels.ModelPriorities  'Find model
                FindDeletedValue(CurrentValue)

                Dim cc = DataModels.ModelColumns.GetColumn(TaskColumns.eColumns.Priority)
                If cc.HasCustomName Then
                    'Custom name
                    Dim uName As String = cc.DisplayName
                    Me.uiFormHeader.Title = "Delete " & uName
                    Me.uiFormHeader.Description = "Some " & uName & " are deleted. Some tasks will no longer have a " & uName & " set. Please select a replacement value. Use the checkbox to remember your choice and skip this step in the future."
                    Me.uiLabelValue.Text = "Set the " & uName & " of tasks that were associated with " & CurrentValue & "" & uName & " to: "
                Else
                    'Default name
                    If MultipleOptions Then
                        Me.uiFormHeader.Title = "Delete Priorities"
                    Else
                        Me.uiFormHeader.Title = "Delete Priority"
                    End If
                    If MultipleOptions Then
                        Me.uiFormHeader.Description = "Some priorities are deleted. Some tasks will no longer have a priority set. Please select a replacement value. Use the checkbox to remember your choice and skip this step in the future."
                        Me.uiLabelValue.Text = "Set the priorities of associated tasks to"
                    Else
                        Me.uiFormHeader.Description = "The current priority is deleted. Associated tasks will no longer have a priority associated with them. Please select a replacement priority. Use the checkbox to remember your choice and skip this step in the future."
                        Me.uiLabelValue.Text = "Set the priority of tasks that were associated with " & CurrentValue & " to:"
                    End If
                End If
            ' Status follows the same steps with the statuses model and the Status column. The
            ' default wording calls the values status types.
            Case Tellenia.frmSelectNewValueFromCombo_eComboType.Status
                Me.uiFormHeader.Image = My.Resources.Delete_Status_48

                'Model and current pointer
                Me.mModel = DataModels.ModelStatuses 'Find model
                FindDeletedValue(CurrentValue)

                Dim cc = DataModels.ModelColumns.GetColumn(TaskColumns.eColumns.Status)
                If cc.HasCustomName Then
                    'Custom name
                    Dim uName As String = cc.DisplayName
                    Me.uiFormHeader.Title = "Delete " & uName
                    Me.uiFormHeader.Description = "Some " & uName & " are deleted. Some tasks will no longer have a " & uName & " set. Please select a replacement value. Use the checkbox to remember your choice and skip this step in the future."
                    Me.uiLabelValue.Text = "Set the " & uName & " of tasks that were associated with " & CurrentValue & "" & uName & " to: "
                Else
                    'Default name
                    If MultipleOptions Then
                        Me.uiFormHeader.Title = "Delete Status Types"
                    Else
                        Me.uiFormHeader.Title = "Delete Status Type"
                    End If
                    If MultipleOptions Then
                        Me.uiFormHeader.Description = "Some status types are deleted. Some tasks will no longer have a status set. Please select a replacement value. Use the checkbox to remember your choice and skip this step in the future."
                        Me.uiLabelValue.Text = "Set the status of associated tasks to"
                    Else
                        Me.uiFormHeader.Description = "The current status type is deleted. Associated tasks will no longer have a status associated with them. Please select a replacement status type. Use the checkbox to remember your choice and skip this step in the future."
                        Me.uiLabelValue.Text = "Set the status of tasks that were associated with " & CurrentValue & " to:"
                    End If
                End If
            ' Contacts have no column custom-name check, so only the built-in singular and plural
            ' texts are used.
            Case Tellenia.frmSelectNewValueFromCombo_eComboType.Contact
                'Models
                Me.uiFormHeader.Image = My.Resources.Delete_User_48
                Me.mModel = DataModels.ModelContacts 'Find model
                FindDeletedValue(CurrentValue)

                'Dynamic text
                If MultipleOptions Then
                    Me.uiFormHeader.Title = "Delete Contacts"
                Else
                    Me.uiFormHeader.Title = "Delete Contact"
                End If
                If MultipleOptions Then
                    Me.uiFormHeader.Description = "Some contacts are deleted. Some tasks will no longer have a contact set. Please select a replacement value. Use the checkbox to remember your choice and skip this step in the future."
                    Me.uiLabelValue.Text = "Set the contact of associated tasks to"
                Else
                    Me.uiFormHeader.Description = "The current contact is deleted. Associated tasks will no longer have a contact associated with them. Please select a replacement contact. Use the checkbox to remember your choice and skip this step in the future."
                    Me.uiLabelValue.Text = "Set the contact of tasks that were associated with " & CurrentValue & " to:"
                End If
        End Select

        ' The checkbox caption comes from the selected model, so each value kind can word the
        ' "always set to none" option its own way.
        Me.uiInputRemember.Text = Me.mModel.AlwaysSetToNoneText
        ' The window caption mirrors whichever header title the Case chose.
        Me.Text = Me.uiFormHeader.Title

        'Always remember
        If Not Me.mModel.CanBeEmpty Then Me.uiInputRemember.Visible = False 'Hide this if not usefull
        'Set values
        Me.mModel.GetListFiller().CreateList(Me.uiInputValue, Me.DeletedValues)

        'Remembered
        If AppContext.Settings.Storage.Behavior.FromDeleteSetToEmptyValue(Me.mComboType) And Me.mModel.CanBeEmpty Then
            'Only when model can be empty
            Me.uiInputValue.SelectedIndex = 0
            ' Auto-accept path: the list is already filled, and index 0 is selected before
            ' returning OK. ShowDialog is never called, so FormClosing does not run and the stored
            ' setting stays as it was.
            Return DialogResult.OK
        End If

        'Default value
        If Me.mModel.CanBeEmpty And Not Me.DefaultValue.Value.HasValue Then
            'Only when model can be empty
            Me.uiInputValue.SelectedIndex = 0
        Else
            ' Reached when the model cannot be empty or DefaultValue carries a value. For example,
            ' CanBeEmpty True with an empty default selects index 0, while CanBeEmpty False always
            ' tries to select DefaultValue.
            Me.uiInputValue.SetSelectedValue(Me.DefaultValue)
        End If

        'Go
        Return Me.ShowDialog(Owner)
    End Function
#End Region 'Methods

#Region " Manage Form "
    ''' <summary>
    ''' Persists the remember choice only after an OK close and only for models that allow empty
    ''' values. Closing with OK and the box unchecked therefore clears a previously remembered
    ''' choice, while Cancel leaves the setting untouched.
    ''' </summary>
    Private Sub DeleteValueDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Me.DialogResult = Windows.Forms.DialogResult.OK Then Exit Sub
        If Not Me.mModel.CanBeEmpty Then Exit Sub

        'Store
        AppContext.Settings.Storage.Behavior.FromDeleteSetToEmptyValue(Me.mComboType) = Me.uiInputRemember.Checked
    End Sub
#End Region 'Manage Form

    ''' <summary>
    ''' Keeps the UI consistent with the remember option. While the box is checked, the label and
    ''' combo are disabled and the selection is forced to a tag wrapping Nothing, so NewValue yields
    ''' the empty choice. Unchecking re-enables the controls but does not restore the previous
    ''' selection.
    ''' </summary>
    Private Sub uiInputRemember_CheckedChanged() Handles uiInputRemember.CheckedChanged
        Dim Checked As Boolean = Me.uiInputRemember.Checked
        Me.uiLabelValue.Enabled = Not Checked
        Me.uiInputValue.Enabled = Not Checked

        If Checked Then
            'Remember to set to none
            Me.uiInputValue.SetSelectedValue(New BarItemTag(Nothing))
        End If
    End Sub
End Class
