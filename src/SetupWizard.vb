''' <summary>
''' The page control of the storage setup wizard.
''' </summary>
Friend Class SetupWizard
	Inherits DevExpress.XtraWizard.WizardControl

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Lays the shown page and the command buttons out again and redraws the wizard, after the
	''' buttons' look or visibility was changed from outside.
	''' </summary>
	Public Sub a()
		Me.PerformLayout()
		If Me.SelectedPage IsNot Nothing Then Me.SelectedPage.PerformLayout()
		Me.Invalidate(True)
	End Sub

End Class
