''' <summary>
''' The answer to a license code check: the status and, when the code is a license, the license it
''' stands for.
''' </summary>
Friend Structure ActivationResult

	Private ReadOnly _result As ActivationStatus
	Private ReadOnly _license As LicenseInfo?

	Public Sub New(ByVal result As ActivationStatus, ByVal license As LicenseInfo?)
		Me._result = result
		Me._license = license
	End Sub

	''' <summary>Whether the code is a license of this product, of another one, or none.</summary>
	Public ReadOnly Property Result As ActivationStatus
		Get
			Return Me._result
		End Get
	End Property

	''' <summary>The license the code stands for; Nothing when the code was refused.</summary>
	Public ReadOnly Property License As LicenseInfo?
		Get
			Return Me._license
		End Get
	End Property

End Structure
