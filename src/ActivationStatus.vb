''' <summary>
''' What the license server says about a license code. The refusal is the default value, so a
''' result that was never filled in never counts as valid.
''' </summary>
Friend Enum ActivationStatus
	''' <summary>The code was refused: it is no license code the server knows.</summary>
	c = 0
	''' <summary>The code is a license of this product and may be activated.</summary>
	a = 1
	''' <summary>The code is a license, but of another product (ActivationResult.License tells which).</summary>
	b = 2
End Enum
