' Turns a recurrence action, its task and the recurrence settings into a set of flags that
' describe the effect of applying that action: where source subtasks and the destination task are
' placed, whether recurrence is kept or applies to the occurrence, and whether a notification or
' email is sent. Create starts from fixed defaults, then overrides them per action, and throws for
' any other action.
Imports Tellenia.Stdlw

Friend Structure RecurrenceOutcome

  Public SourceSubtasksResult As ToolbarPosition
  Public DestinationTaskResult As ToolbarPosition

  Public KeepsRecurrence As Boolean
  Public AppliesToOccurrence As Boolean

  Public SendNotification As Boolean
  Public SendEmail As Boolean

  Public Shared Function Create(action As RecurrenceEntity, tlt As TaskItem2, recurrenceSettings As RecurrenceSettings) As RecurrenceOutcome
    ArgumentGuard.NotNothing(action, NameOf(action))
    ArgumentGuard.NotNothing(tlt, NameOf(tlt))
    ArgumentGuard.NotNothing(recurrenceSettings, NameOf(recurrenceSettings))

    ' Defaults are Floating for both placements, with recurrence kept and applied; Duplicate
    ' leaves all of them unchanged.
    Dim result As New RecurrenceOutcome()
    result.SourceSubtasksResult = ToolbarPosition.Floating
    result.DestinationTaskResult = ToolbarPosition.Floating
    result.KeepsRecurrence = True
    result.AppliesToOccurrence = True
    If action.Action = Recurrences.RecurrenceAction.Duplicate Then
    ElseIf action.Action = Recurrences.RecurrenceAction.DuplicateAndNotify Then
      result.SendNotification = True
    ElseIf action.Action = Recurrences.RecurrenceAction.SetUndone OrElse action.Action = Recurrences.RecurrenceAction.SetUndoneAndNotify Then
      ' Source subtasks move to Top only when the task is not done and immediate application is
      ' enabled.
      If ShouldApplyImmediately(tlt, recurrenceSettings) Then
        result.SourceSubtasksResult = ToolbarPosition.Top
      End If
      result.DestinationTaskResult = ToolbarPosition.Bottom
      ' Both undone actions share this path; only SetUndoneAndNotify sends a notification.
      result.SendNotification = action.Action = Recurrences.RecurrenceAction.SetUndoneAndNotify
    ElseIf action.Action = Recurrences.RecurrenceAction.Notify Then
      result.SourceSubtasksResult = ToolbarPosition.Bottom
      result.DestinationTaskResult = ToolbarPosition.Bottom
      result.SendNotification = True
      ' Notify drops the recurrence, and it stops applying to the occurrence only when
      ' RecurrenceDoNotApplyForJustRemindMe is set.
      result.KeepsRecurrence = False
      If recurrenceSettings.RecurrenceDoNotApplyForJustRemindMe Then
        result.AppliesToOccurrence = False
      End If
    Else
      Throw New NotImplementedException(String.Format("Test recurrence apply settings for RecurrenceSettings.Action = {0}", action.Action))
    End If

    ' If TaskMailing is off, SendEmail keeps its structure default of False.
    If AppServices.FeatureManager.IsActivated(eFeature.TaskMailing) Then
      result.SendEmail = (action.EmailNotification OrElse action.EmailNotificationToAssignee)
    End If
    Return result
  End Function

  Private Shared Function ShouldApplyImmediately(task As TaskItem2, settings As RecurrenceSettings) As Boolean
    If task.Done Then
      Return False
    End If
    If settings.RecurrenceApplyImmediate Then
      Return True
    End If
    Return False
  End Function

End Structure
