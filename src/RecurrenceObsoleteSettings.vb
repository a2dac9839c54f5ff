''' <summary>
''' Recurrence options that older versions kept here; they now live in the database, and the
''' database upgrade copies them from here. Reached as AppContext.Settings.z.cf.
''' </summary>
Friend Class RecurrenceObsoleteSettings
	Inherits SettingsBase2

	''' <summary>
	''' Each option reads and writes through one key string; both copies of a key must stay
	''' identical and unchanged, because the values saved under these keys are what the upgrade
	''' copies into the database.
	''' </summary>
	Public Property SetStartDateObsolete As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Recurrence.SetStartDateObsolete", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Recurrence.SetStartDateObsolete", value)
		End Set
	End Property

	''' <summary>
	''' A plain flag is kept here, while the settings table holds RecurrenceSetDueDateMode for the
	''' due date.
	''' </summary>
	Public Property SetDueDateObsolete As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Recurrence.SetDueDateObsolete", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Recurrence.SetDueDateObsolete", value)
		End Set
	End Property

	''' <summary>
	''' Pairs with RecurrenceClearCompletionDate on RecurrenceSettings.
	''' </summary>
	Public Property ClearCompletionDateObsolete As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Recurrence.ClearCompletionDateObsolete", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Recurrence.ClearCompletionDateObsolete", value)
		End Set
	End Property

	''' <summary>
	''' Pairs with RecurrenceClearPercentDone on RecurrenceSettings.
	''' </summary>
	Public Property ClearPercentDoneObsolete As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Recurrence.ClearPercentDoneObsolete", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Recurrence.ClearPercentDoneObsolete", value)
		End Set
	End Property

	''' <summary>
	''' Pairs with RecurrenceClearTimeSpent on RecurrenceSettings.
	''' </summary>
	Public Property ClearTimeSpentObsolete As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Recurrence.ClearTimeSpentObsolete", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Recurrence.ClearTimeSpentObsolete", value)
		End Set
	End Property

	''' <summary>
	''' Pairs with RecurrenceDoNotApplyForJustRemindMe on RecurrenceSettings.
	''' </summary>
	Public Property DoNotApplyForJustRemindMeRecurrenceObsolete As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Recurrence.DoNotApplyForJustRemindMeRecurrenceObsolete", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Recurrence.DoNotApplyForJustRemindMeRecurrenceObsolete", value)
		End Set
	End Property

	''' <summary>
	''' Pairs with RecurrenceDoNotApplyForSubtasks on RecurrenceSettings; every read in this class
	''' passes False with its key.
	''' </summary>
	Public Property DoNotApplyForSubtasksObsolete As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Recurrence.DoNotApplyForSubtasksObsolete", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Recurrence.DoNotApplyForSubtasksObsolete", value)
		End Set
	End Property

End Class
