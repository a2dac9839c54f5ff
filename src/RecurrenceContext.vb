''' <summary>
''' Set of input data to be processed
''' </summary>
Friend Class RecurrenceContext
  Public ReadOnly ActionRequest As RecurrenceEntity
  Public ReadOnly RecurrenceOptions As RecurrenceSettings

  Public RangeStart As Date
  ''' <summary>
  ''' The constructor does not set this, so it holds the structure default until assigned.
  ''' </summary>
  Public Outcome As RecurrenceOutcome

  Public Occurrences As List(Of Date)
  Public IsFixed As Boolean

  Public Assignees As IList(Of Assignee)
  Public Attachments As IList(Of Attachment2)
  Public SeriesId As Guid?

  Public ReadOnly Property RangeEnd As Date
    Get
      ' One tick after RangeStart, so the range spans a single 100-nanosecond instant.
      Return RangeStart.AddTicks(1)
    End Get
  End Property

  ''' <summary>
  ''' Throws through ArgumentGuard if either object is Nothing; start is not checked.
  ''' </summary>
  Public Sub New(recurrenceActionData As RecurrenceEntity, recurrenceSettings As RecurrenceSettings, start As Date)
    ArgumentGuard.NotNothing(recurrenceActionData, NameOf(recurrenceActionData))
    ArgumentGuard.NotNothing(recurrenceSettings, NameOf(recurrenceSettings))

    Me.ActionRequest = recurrenceActionData
    Me.RecurrenceOptions = recurrenceSettings
    Me.RangeStart = start
  End Sub

End Class
