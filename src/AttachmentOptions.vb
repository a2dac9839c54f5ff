''' <summary>
''' How the attachments list looks and what a file dropped on it becomes. Reached as
''' AppContext.Settings.Options.Attachments and AppContext.Settings.Values.Attachments.
''' </summary>
Friend Class AttachmentOptions
	Inherits SettingsBase2

	''' <summary>
	''' The getter and setter must keep the same key string, or the getter stops seeing what the
	''' setter wrote.
	''' </summary>
	Public Property FontName As String
		Get
			Return Me.ReadValue(Of String)("Attachments.FontName", Control.DefaultFont.Name)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Attachments.FontName", value)
		End Set
	End Property

	''' <summary>
	''' The size in points.
	''' </summary>
	Public Property FontSize As Single
		Get
			' SizeInPoints, not Size, keeps the default in points, the unit this property holds,
			' whatever unit the default font was made in.
			Return Me.ReadValue(Of Single)("Attachments.FontSize", Control.DefaultFont.SizeInPoints)
		End Get
		Set(ByVal value As Single)
			Me.WriteValue(Of Single)("Attachments.FontSize", value)
		End Set
	End Property

	Public Property ForeColor As Color
		Get
			' The default is taken from SystemColors at each read, so it follows the current
			' Windows colors.
			Return Me.ReadValue(Of Color)("Attachments.ForeColor", SystemColors.WindowText)
		End Get
		Set(ByVal value As Color)
			Me.WriteValue(Of Color)("Attachments.ForeColor", value)
		End Set
	End Property

	Public Property BackColor As Color
		Get
			Return Me.ReadValue(Of Color)("Attachments.BackColor", SystemColors.Window)
		End Get
		Set(ByVal value As Color)
			Me.WriteValue(Of Color)("Attachments.BackColor", value)
		End Set
	End Property

	Public Property DontShowWarningForLargeFiles As Boolean
		Get
			' With False passed as the default, the large-file warning stays on until this is set.
			Return Me.ReadValue(Of Boolean)("Attachments.DontShowWarningForLargeFiles", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Attachments.DontShowWarningForLargeFiles", value)
		End Set
	End Property

	Public Property FileDropBehavior As Tellenia.eOptions_Attachments_FileDropBehavior
		Get
			' The enum is read and written under one key, and AskMe is the value passed as the
			' default.
			Return Me.ReadValue(Of Tellenia.eOptions_Attachments_FileDropBehavior)("Attachments.FileDropBehavior", Tellenia.eOptions_Attachments_FileDropBehavior.AskMe)
		End Get
		Set(ByVal value As Tellenia.eOptions_Attachments_FileDropBehavior)
			Me.WriteValue(Of Tellenia.eOptions_Attachments_FileDropBehavior)("Attachments.FileDropBehavior", value)
		End Set
	End Property

End Class
