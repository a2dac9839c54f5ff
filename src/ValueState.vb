''' <summary>Whether a task's column holds a value to show. The numbers must not change.</summary>
Friend Enum ValueState
	''' <summary>The column holds a value.</summary>
	a = 0
	''' <summary>The column holds no value (nothing to show for it).</summary>
	b = 1
End Enum
