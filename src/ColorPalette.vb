''' <summary>
''' The colours of the priorities. Only the five default colours so far, which a new database
''' gives its priority rows; the priority table model belongs with the other table models.
''' </summary>
Partial Friend Class ColorPalette

	''' <summary>The colour of the lowest priority.</summary>
	Public Shared ReadOnly e As Color = Color.LightSteelBlue
	''' <summary>The colour of the low priority.</summary>
	Public Shared ReadOnly f As Color = Color.PaleTurquoise
	''' <summary>The colour of the normal priority: the window colour.</summary>
	Public Shared ReadOnly g As Color = Color.White
	''' <summary>The colour of the high priority.</summary>
	Public Shared ReadOnly h As Color = Color.Moccasin
	''' <summary>The colour of the highest priority.</summary>
	Public Shared ReadOnly i As Color = Color.LightCoral

End Class
