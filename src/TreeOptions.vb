''' <summary>
''' How the tree of lists looks: font, colors, icon size and what it marks on its items. Reached as
''' AppContext.Settings.Options.Tree and AppContext.Settings.Values.Tree.
''' </summary>
Friend Class TreeOptions
	Inherits SettingsBase2

	''' <summary>
	''' Each property reads and writes one key under the Tree. prefix, so the getter's and setter's
	''' strings must stay identical or a written value is never read back; the second argument of
	''' ReadValue is the value given when nothing is stored, here the name of the default Windows
	''' Forms control font.
	''' </summary>
	Public Property FontName As String
		Get
			Return Me.ReadValue(Of String)("Tree.FontName", Control.DefaultFont.Name)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Tree.FontName", value)
		End Set
	End Property

	''' <summary>
	''' The size in points.
	''' </summary>
	Public Property FontSize As Single
		Get
			' The default is taken in points as well, so a size that was never set equals the
			' default control font's size.
			Return Me.ReadValue(Of Single)("Tree.FontSize", Control.DefaultFont.SizeInPoints)
		End Get
		Set(ByVal value As Single)
			Me.WriteValue(Of Single)("Tree.FontSize", value)
		End Set
	End Property

	Public Property ForeColor As Color
		Get
			' The defaults follow the system's window text and window background colors, so an
			' unset tree matches other windows of the system.
			Return Me.ReadValue(Of Color)("Tree.ForeColor", SystemColors.WindowText)
		End Get
		Set(ByVal value As Color)
			Me.WriteValue(Of Color)("Tree.ForeColor", value)
		End Set
	End Property

	Public Property BackColor As Color
		Get
			Return Me.ReadValue(Of Color)("Tree.BackColor", SystemColors.Window)
		End Get
		Set(ByVal value As Color)
			Me.WriteValue(Of Color)("Tree.BackColor", value)
		End Set
	End Property

	Public Property IconSize As Tellenia.eOptions_Tree_IconSize
		Get
			' Without a stored value the size is Small.
			Return Me.ReadValue(Of Tellenia.eOptions_Tree_IconSize)("Tree.IconSize", Tellenia.eOptions_Tree_IconSize.Small)
		End Get
		Set(ByVal value As Tellenia.eOptions_Tree_IconSize)
			Me.WriteValue(Of Tellenia.eOptions_Tree_IconSize)("Tree.IconSize", value)
		End Set
	End Property

	Public Property BoldItemsWithUndoneTasks As Boolean
		Get
			' Each yes/no option of the tree defaults to False, so each marking stays off until it
			' is set.
			Return Me.ReadValue(Of Boolean)("Tree.BoldItemsWithUndoneTasks", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Tree.BoldItemsWithUndoneTasks", value)
		End Set
	End Property

	Public Property DisplayNumbers As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Tree.DisplayNumbers", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Tree.DisplayNumbers", value)
		End Set
	End Property

	Public Property ShowMemoIndicators As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Tree.ShowMemoIndicators", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Tree.ShowMemoIndicators", value)
		End Set
	End Property

	Public Property ShowSpreadSheetIndicators As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Tree.ShowSpreadSheetIndicators", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Tree.ShowSpreadSheetIndicators", value)
		End Set
	End Property

	Public Property UsePagesLayoutForMemosByDefault As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Tree.UsePagesLayoutForMemosByDefault", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Tree.UsePagesLayoutForMemosByDefault", value)
		End Set
	End Property

End Class
