''' <summary>
''' The program's services that do not depend on an open database.
''' </summary>
Friend NotInheritable Class AppServices

	Private Shared ReadOnly _featureManager As New FeatureManager()

	Private Sub New()
	End Sub

	''' <summary>Which features, columns and product name the edition in force has.</summary>
	Public Shared ReadOnly Property FeatureManager As FeatureManager
		Get
			Return _featureManager
		End Get
	End Property

End Class
