''' <summary>
''' The details of the due-date rollover, a child of RolloverSettings. Like every group it keeps
''' its values in the shared store; no option of it is read yet.
''' </summary>
Friend Class DueDateRolloverSettings
	Inherits SettingsBase2
End Class
