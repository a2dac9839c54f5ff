''' <summary>
''' Whether tasks may have subtasks, and which values of a parent are computed from its subtasks.
''' Reached as AppContext.Settings.Options.Subtasks and AppContext.Settings.Values.Subtasks.
''' </summary>
Friend Class SubtaskOptions
	Inherits SettingsBase2

	''' <summary>
	''' Every property here maps to one Boolean setting keyed "Subtasks." plus the property's name.
	''' It is read through ReadValue with False as its default argument and written back through
	''' WriteValue. The flags share no state beyond that store, so they can be read or set in any
	''' order.
	''' </summary>
	Public Property Enabled As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Subtasks.Enabled", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Subtasks.Enabled", value)
		End Set
	End Property

	Public Property AutocomputePercentDone As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Subtasks.AutocomputePercentDone", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Subtasks.AutocomputePercentDone", value)
		End Set
	End Property

	Public Property AutocomputeTimeEstimate As Boolean
		Get
			' Changing a key string would leave any value already stored under the old key unread.
			Return Me.ReadValue(Of Boolean)("Subtasks.AutocomputeTimeEstimate", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Subtasks.AutocomputeTimeEstimate", value)
		End Set
	End Property

	Public Property AutocomputeDueDate As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Subtasks.AutocomputeDueDate", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Subtasks.AutocomputeDueDate", value)
		End Set
	End Property

	Public Property AutocomputeStartDate As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Subtasks.AutocomputeStartDate", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Subtasks.AutocomputeStartDate", value)
		End Set
	End Property

	Public Property AutocomputePriority As Boolean
		Get
			' The getter's and setter's keys must match, or a written value would never be read
			' back.
			Return Me.ReadValue(Of Boolean)("Subtasks.AutocomputePriority", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Subtasks.AutocomputePriority", value)
		End Set
	End Property

End Class
