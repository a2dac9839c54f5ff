Namespace Tellenia
	''' <summary>
	''' Messages and pages that a user may turn off ("do not show again"). None asks for no such
	''' choice.
	''' </summary>
	Public Enum eConfirmations
		None = 0
		Ask = 1
		AccountIntro = 2
		WizardIntro = 3
	End Enum
End Namespace
