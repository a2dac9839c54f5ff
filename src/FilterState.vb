''' <summary>
''' A saved filter as the filter dialog edits it: its name and its criteria. Each criterion counts
''' only while its Active flag is set; the two include options widen the date criteria (tasks with
''' no date, tasks already expired). Guid names the stored filter; Nothing for a new one. A filter
''' is kept in the filter tables (see FilterState.Storage.vb) and selects tasks through its
''' condition (see FilterState.Condition.vb).
''' </summary>
Partial Friend Class FilterState

	''' <summary>The stored filter; Nothing for a filter not stored yet.</summary>
	Public Property Guid As Guid?

	''' <summary>The name the filter is shown and stored under.</summary>
	Public Property Name As String

#Region " Criteria "

	Public ReadOnly Property StartDate As New DateCriterion()
	Public Property StartDateActive As Boolean

	Public ReadOnly Property DueDate As New DateCriterion()
	Public Property DueDateActive As Boolean

	Public ReadOnly Property CompletionDate As New DateCriterion()
	Public Property CompletionDateActive As Boolean

	Public ReadOnly Property CreationDate As New DateCriterion()
	Public Property CreationDateActive As Boolean

	''' <summary>The date criteria also take the tasks without that date.</summary>
	Public Property IncludeUnspecifiedDates As Boolean

	''' <summary>The due and start date criteria also take the tasks whose date is past.</summary>
	Public Property IncludeExpiredDates As Boolean

	''' <summary>The contacts a task must be assigned to (one of them).</summary>
	Public ReadOnly Property Contact As New ListCriterion()
	Public Property ContactActive As Boolean

	''' <summary>The contexts a task must have (one of them).</summary>
	Public ReadOnly Property Context As New ListCriterion()
	Public Property ContextActive As Boolean

	Public ReadOnly Property PercentDone As New PercentCriterion()
	Public Property PercentDoneActive As Boolean

	Public ReadOnly Property TimeEstimate As New TimeCriterion()
	Public Property TimeEstimateActive As Boolean

	''' <summary>The time left: the estimate less the time spent.</summary>
	Public ReadOnly Property TimeLeft As New TimeCriterion()
	Public Property TimeLeftActive As Boolean

	Public ReadOnly Property TimeSpent As New TimeCriterion()
	Public Property TimeSpentActive As Boolean

	''' <summary>Whether a task recurs or not.</summary>
	Public ReadOnly Property Recurrence As New RecurrenceCriterion()
	Public Property RecurrenceActive As Boolean

	''' <summary>Whether the task's to-do list shows check boxes.</summary>
	Public ReadOnly Property WithCheckboxes As New CheckboxCriterion()
	Public Property WithCheckboxesActive As Boolean

#End Region

#Region " Criterion types "

	''' <summary>A date criterion: which dates (DateType), and the date for the kinds that compare with one.</summary>
	Public NotInheritable Class DateCriterion
		Public Property DateType As FilterDataDatetimeValue2.eDateType = FilterDataDatetimeValue2.eDateType.Today
		Public Property DateValue As Date?
	End Class

	''' <summary>A criterion on values of a list: the chosen values (an entry without Id is "no value").</summary>
	Public NotInheritable Class ListCriterion
		Public Property Guids As ICollection(Of BarItemTag) = New HashSet(Of BarItemTag)()
	End Class

	''' <summary>How the percentage done compares with PercentValue.</summary>
	Public NotInheritable Class PercentCriterion
		Public Property Condition As FilterConditions.eFilterCondition = FilterConditions.eFilterCondition.Equal
		Public Property PercentValue As Integer
	End Class

	''' <summary>How a time of the task compares with TimeSpan.</summary>
	Public NotInheritable Class TimeCriterion
		Public Property Condition As FilterConditions.eFilterCondition = FilterConditions.eFilterCondition.Equal
		Public Property TimeSpan As TimeSpan
	End Class

	''' <summary>True for the tasks that recur, False for those that don't.</summary>
	Public NotInheritable Class RecurrenceCriterion
		Public Property Has As Boolean = True
	End Class

	''' <summary>True for the tasks of lists with check boxes, False for the others.</summary>
	Public NotInheritable Class CheckboxCriterion
		Public Property Value As Boolean = True
	End Class

#End Region

End Class
