' Sets whether a control is enabled from this state's interval and unit settings.
Imports Tellenia.Utils

Partial Friend Class OptionsForm
	Inherits OptionsFormBase

	Partial Friend Class EnableState

		' Enable/disable a control concerning conditions
		Public Sub ApplyEnabled(ctrl As Control)
			' Needs an interval and a unit of Day or above; AndAlso skips the unit check without
			' an interval.
			ctrl.Enabled = HasInterval AndAlso UnitSetting.Item1 >= TimeSpanUnit.Day
		End Sub
	End Class

End Class
