''' <summary>Whether the clean-up of done tasks is offered: when the edition has it or an upgrade gives it.</summary>
Friend NotInheritable Class CleanTasksChecker

	Public Sub New()
	End Sub

	Public Function IsVisible() As Boolean
		Return AppServices.FeatureManager.IsFeatureVisible(Tellenia.Stdlw.eFeature.CleanTasks)
	End Function

End Class
