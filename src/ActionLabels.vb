''' <summary>
''' Holds fixed English label text for user actions as String constants, with no logic or state.
''' Entries with a {0} placeholder are composite format templates, and the singular and plural nouns
''' fit that slot, so String.Format(AddItem, TaskNoun) gives "Add Task". The rest are complete
''' labels used as they stand.
''' </summary>
Friend NotInheritable Class ActionLabels
   ''' <summary>
   ''' Any literal brace added to a template must be doubled, or String.Format throws a
   ''' FormatException.
   ''' </summary>
   Public Const AddItem As String = "Add {0}"
   Public Const EditItem As String = "Edit {0}"
   Public Const DeleteItem As String = "Delete {0}"
   Public Const PermanentlyDeleteItem As String = "Permanently Delete {0}"
   Public Const MoveItem As String = "Move {0}"
   Public Const CopyItem As String = "Copy {0}"
   Public Const PasteItem As String = "Paste {0}"
   Public Const RecoverItem As String = "Recover {0}"
   ''' <summary>
   ''' DeleteEntry and EditEntry hold the same text as DeleteItem and EditItem, but they are
   ''' separate constants, so changing one does not change the other.
   ''' </summary>
   Public Const DeleteEntry As String = "Delete {0}"
   Public Const EditEntry As String = "Edit {0}"
   Public Const AssignItem As String = "Assign {0}"
   Public Const BatchEditItems As String = "Batch Edit {0}"
   ''' <summary>
   ''' The placeholder sits mid-string here: String.Format(SetDone, TasksNoun) gives "Set Tasks
   ''' Done".
   ''' </summary>
   Public Const SetDone As String = "Set {0} Done"
   Public Const SetUndone As String = "Set {0} Undone"
   Public Const TaskNoun As String = "Task"
   Public Const TasksNoun As String = "Tasks"
   Public Const ToDoListNoun As String = "To-Do List"
   Public Const ToDoListsNoun As String = "To-Do Lists"
   Public Const AttachmentNoun As String = "Attachment"
   Public Const AttachmentsNoun As String = "Attachments"
   Public Const ReminderNoun As String = "Reminder"
   Public Const RemindersNoun As String = "Reminders"
   Public Const RecurrenceNoun As String = "Recurrence"
   Public Const RecurrencesNoun As String = "Recurrences"
   Public Const EditNotes As String = "Edit Notes"
   Public Const EditMemo As String = "Edit Memo"
   Public Const EditSpreadsheet As String = "Edit Spreadsheet"

   Public Const IncreasePriority As String = "Increase Priority"
   Public Const DecreasePriority As String = "Decrease Priority"
   Public Const IncreasePercentDone As String = "Increase Percent Done"
   Public Const DecreasePercentDone As String = "Decrease Percent Done"

   ''' <summary>
   ''' "(s)" lets one fixed label cover one or many items without a placeholder.
   ''' </summary>
   Public Const DisableReminders As String = "Disable Reminder(s)"
   Public Const CloseStickyNotes As String = "Close Sticky Note(s)"
   Public Const DisableRecurrence As String = "Disable Recurrence"

   Public Const ChangeAttachments As String = "Change Attachments"

   Public Const CleanTasks As String = "Clean Tasks"
   Public Const SortTasks As String = "Sort Tasks"
   Public Const EnableAZSortedTree As String = "Enable A-Z Sorted Tree"
   Public Const DisableAZSortedTree As String = "Disable A-Z Sorted Tree"
   Public Const CollapseTree As String = "Collapse Tree"
   Public Const ExpandTree As String = "Expand Tree"
   Public Const CustomSortTasks As String = "Custom Sort Tasks"

   Public Const ChangedReminders As String = "Changed Reminders"
   Public Const ChangedAttachments As String = "Changed Attachments"

   Public Const LastAction As String = "Last Action"
   Public Const ChangedSettings As String = "Changed settings"

   ''' <summary>
   ''' Both constants hold identical text yet are kept separate.
   ''' </summary>
   Public Const Miscellaneous As String = "Miscellaneous"
   Public Const MiscellaneousGroup As String = "Miscellaneous"

   ''' <summary>
   ''' The private constructor stops instances, and NotInheritable stops subclasses, so members are
   ''' reached only through the class name.
   ''' </summary>
   Private Sub New()
   End Sub
End Class
