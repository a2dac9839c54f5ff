''' <summary>
''' How reminders show and sound, and what they do when their task is set done. Reached as
''' AppContext.Settings.Options.Reminders and AppContext.Settings.Values.Reminders.
''' </summary>
Friend Class ReminderSettings
	Inherits SettingsBase2

	''' <summary>
	''' Each property here reads and writes one key, "Reminders." followed by the property name. The
	''' second argument of ReadValue is passed as the value to use when the key holds nothing, and
	''' it is False for every Boolean here. Changing a key string would no longer reach what was
	''' stored under the old key.
	''' </summary>
	Public Property AlwaysOnTop As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Reminders.AlwaysOnTop", False)
		End Get
		Set(ByVal value As Boolean)
			' Setters write straight through with no check or change event in this class.
			Me.WriteValue(Of Boolean)("Reminders.AlwaysOnTop", value)
		End Set
	End Property

	''' <summary>
	''' When on, reminders wait while the user is presenting or busy.
	''' </summary>
	Public Property EnableUserNotificationStateDetection As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Reminders.EnableUserNotificationStateDetection", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Reminders.EnableUserNotificationStateDetection", value)
		End Set
	End Property

	Public Property FlashReminderWindow As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Reminders.FlashReminderWindow", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Reminders.FlashReminderWindow", value)
		End Set
	End Property

	Public Property SoundEnabled As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Reminders.SoundEnabled", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Reminders.SoundEnabled", value)
		End Set
	End Property

	Public Property CustomSoundEnabled As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Reminders.CustomSoundEnabled", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Reminders.CustomSoundEnabled", value)
		End Set
	End Property

	''' <summary>
	''' The path of the sound file played when CustomSoundEnabled is on.
	''' </summary>
	Public Property CustomSoundFile As String
		Get
			' The fallback is an empty string, not Nothing, so readers get an empty path when none
			' was stored.
			Return Me.ReadValue(Of String)("Reminders.CustomSoundFile", String.Empty)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Reminders.CustomSoundFile", value)
		End Set
	End Property

	Public Property SendEmailRemindersByDefault As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Reminders.SendEmailRemindersByDefault", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Reminders.SendEmailRemindersByDefault", value)
		End Set
	End Property

	Public Property UseDueDateRemindersByDefault As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Reminders.UseDueDateRemindersByDefault", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Reminders.UseDueDateRemindersByDefault", value)
		End Set
	End Property

	Public Property WhenTaskWithReminderIsSetDone As Tellenia.eOptions_Reminder_WhenTaskWithReminderIsSetDone
		Get
			' This is the only setting whose fallback is not False, 0 or empty: it falls back to
			' KeepNote.
			Return Me.ReadValue(Of Tellenia.eOptions_Reminder_WhenTaskWithReminderIsSetDone)("Reminders.WhenTaskWithReminderIsSetDone", Tellenia.eOptions_Reminder_WhenTaskWithReminderIsSetDone.KeepNote)
		End Get
		Set(ByVal value As Tellenia.eOptions_Reminder_WhenTaskWithReminderIsSetDone)
			Me.WriteValue(Of Tellenia.eOptions_Reminder_WhenTaskWithReminderIsSetDone)("Reminders.WhenTaskWithReminderIsSetDone", value)
		End Set
	End Property

	Public Property DontShowRemindersForDoneTasks As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Reminders.DontShowRemindersForDoneTasks", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Reminders.DontShowRemindersForDoneTasks", value)
		End Set
	End Property

	''' <summary>
	''' The pause between two plays of the sound, in seconds.
	''' </summary>
	Public Property SoundPlayPauseSeconds As Integer
		Get
			' The fallback is 0 seconds. The setter accepts any Integer, negative included, and
			' writes it as given.
			Return Me.ReadValue(Of Integer)("Reminders.SoundPlayPauseSeconds", 0)
		End Get
		Set(ByVal value As Integer)
			Me.WriteValue(Of Integer)("Reminders.SoundPlayPauseSeconds", value)
		End Set
	End Property

	''' <summary>
	''' How many times the sound is played.
	''' </summary>
	Public Property SoundPlayTimes As Integer
		Get
			' This also falls back to 0. As with the pause, no range is enforced here.
			Return Me.ReadValue(Of Integer)("Reminders.SoundPlayTimes", 0)
		End Get
		Set(ByVal value As Integer)
			Me.WriteValue(Of Integer)("Reminders.SoundPlayTimes", value)
		End Set
	End Property

End Class
