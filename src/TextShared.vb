''' <summary>
''' Texts that several dialogs share.
''' </summary>
Friend Module TextShared

	''' <summary>The title of the date dialog.</summary>
	Public ReadOnly Property Date_Title As String
		Get
			Return "Select a date"
		End Get
	End Property

	''' <summary>The explanation under the title of the date dialog.</summary>
	Public ReadOnly Property Date_Description As String
		Get
			Return "Choose the date in the calendar."
		End Get
	End Property

End Module
