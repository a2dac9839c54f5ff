' Stand-in for the DevExpress library (DevExpress.XtraBars bar items and links), written from this
' program's calls on plain Windows Forms. An item is a command; a link puts it in a menu, toolbar or
' ribbon page. Each link shows as a Windows Forms tool strip item that follows the item's caption,
' glyph, enabled, visible and checked state.

Imports DevExpress.Utils

Namespace DevExpress.XtraBars

#Region "Enums"

	''' <summary>
	''' When a bar item shows.
	''' </summary>
	Public Enum BarItemVisibility
		Always = 0
		Never = 1
		OnlyInCustomizing = 2
		OnlyInRuntime = 3
	End Enum

	''' <summary>
	''' How a bar button behaves: a plain button, a button with a drop-down, or a toggle.
	''' </summary>
	Public Enum BarButtonStyle
		[Default] = 0
		DropDown = 1
		Check = 2
		CheckDropDown = 3
	End Enum

	''' <summary>
	''' Whether a bar item shows its caption, its glyph, or both.
	''' </summary>
	Public Enum BarItemPaintStyle
		Standard = 0
		Caption = 1
		CaptionInMenu = 2
		CaptionGlyph = 3
	End Enum

	''' <summary>
	''' Where a bar item's caption sits beside its glyph.
	''' </summary>
	Public Enum BarItemCaptionAlignment
		Left = 0
		Top = 1
		Right = 2
		Bottom = 3
	End Enum

	''' <summary>
	''' Where a bar is docked.
	''' </summary>
	Public Enum BarDockStyle
		None = 0
		Left = 1
		Top = 2
		Right = 3
		Bottom = 4
		Standalone = 5
	End Enum

#End Region

#Region "Shortcut and click arguments"

	''' <summary>
	''' The key combination that runs a bar item.
	''' </summary>
	Public Class BarShortcut

		Public Sub New()
		End Sub

		Public Sub New(key As Keys)
			Me.Key = key
		End Sub

		''' <summary>The keys.</summary>
		Public ReadOnly Property Key As Keys

		''' <summary>True when there is a key combination.</summary>
		Public ReadOnly Property IsExist As Boolean
			Get
				Return Me.Key <> Keys.None
			End Get
		End Property

	End Class

	''' <summary>
	''' The item (and link) the user clicked.
	''' </summary>
	Public Class ItemClickEventArgs
		Inherits EventArgs

		Public Sub New(item As BarItem, link As BarItemLink)
			Me.Item = item
			Me.Link = link
		End Sub

		''' <summary>The item clicked.</summary>
		Public ReadOnly Property Item As BarItem

		''' <summary>The link clicked; Nothing when the click came from code.</summary>
		Public ReadOnly Property Link As BarItemLink

	End Class

	''' <summary>
	''' Handles <see cref="BarItem.ItemClick"/>.
	''' </summary>
	Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

#End Region

#Region "Items"

	''' <summary>
	''' A command that can stand in menus, toolbars and ribbon pages. Changing its caption, glyph,
	''' enabled state or visibility changes every place that shows it.
	''' </summary>
	Public MustInherit Class BarItem
		Inherits Component

		Private _caption As String = String.Empty
		Private _glyph As Image
		Private _largeGlyph As Image
		Private _enabled As Boolean = True
		Private _visibility As BarItemVisibility = BarItemVisibility.Always
		Private _hint As String = String.Empty
		Private _superTip As SuperToolTip
		Private _shortcut As BarShortcut
		Private _shortcutText As String = String.Empty
		Private _paintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard

		Protected Sub New()
			Me.Links = New BarItemLinkCollection(Nothing)
		End Sub

		''' <summary>Raised when the user clicks the item.</summary>
		Public Event ItemClick As ItemClickEventHandler

		''' <summary>Raised (inside this library) when something shown changes.</summary>
		Friend Event ViewChanged As EventHandler

		Friend Sub RaiseViewChanged()
			RaiseEvent ViewChanged(Me, EventArgs.Empty)
		End Sub

		''' <summary>The item's name.</summary>
		Public Property Name As String = String.Empty

		''' <summary>The item's number in its bar manager.</summary>
		Public Property Id As Integer

		''' <summary>The category the item belongs to in its bar manager.</summary>
		Public Property CategoryGuid As Guid

		''' <summary>Any object the program keeps with the item.</summary>
		Public Property Tag As Object

		''' <summary>Every place the item is shown.</summary>
		Public ReadOnly Property Links As BarItemLinkCollection

		''' <summary>The text shown.</summary>
		Public Property Caption As String
			Get
				Return Me._caption
			End Get
			Set(value As String)
				Me._caption = If(value, String.Empty)
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>The small image.</summary>
		Public Property Glyph As Image
			Get
				Return Me._glyph
			End Get
			Set(value As Image)
				Me._glyph = value
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>The large image, used where there is no small one.</summary>
		Public Property LargeGlyph As Image
			Get
				Return Me._largeGlyph
			End Get
			Set(value As Image)
				Me._largeGlyph = value
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>Whether the item can be clicked.</summary>
		Public Property Enabled As Boolean
			Get
				Return Me._enabled
			End Get
			Set(value As Boolean)
				Me._enabled = value
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>Whether the item shows.</summary>
		Public Property Visibility As BarItemVisibility
			Get
				Return Me._visibility
			End Get
			Set(value As BarItemVisibility)
				Me._visibility = value
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>A short tool tip.</summary>
		Public Property Hint As String
			Get
				Return Me._hint
			End Get
			Set(value As String)
				Me._hint = If(value, String.Empty)
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>A rich tool tip.</summary>
		Public Property SuperTip As SuperToolTip
			Get
				Return Me._superTip
			End Get
			Set(value As SuperToolTip)
				Me._superTip = value
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>The key combination that runs the item.</summary>
		Public Property ItemShortcut As BarShortcut
			Get
				Return Me._shortcut
			End Get
			Set(value As BarShortcut)
				Me._shortcut = value
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>The text shown for the shortcut in menus.</summary>
		Public Property ShortcutKeyDisplayString As String
			Get
				Return Me._shortcutText
			End Get
			Set(value As String)
				Me._shortcutText = If(value, String.Empty)
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>Whether the caption, the glyph or both show.</summary>
		Public Property PaintStyle As BarItemPaintStyle
			Get
				Return Me._paintStyle
			End Get
			Set(value As BarItemPaintStyle)
				Me._paintStyle = value
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>Where the caption sits beside the glyph.</summary>
		Public Property CaptionAlignment As BarItemCaptionAlignment = BarItemCaptionAlignment.Right

		''' <summary>
		''' Clicks the item as the user would: the item reacts (a toggle flips) and
		''' <see cref="ItemClick"/> is raised.
		''' </summary>
		Public Sub PerformClick()
			Me.OnClick(Nothing)
		End Sub

		''' <summary>
		''' Reacts to a click on one of the item's links and raises <see cref="ItemClick"/>.
		''' </summary>
		Protected Friend Overridable Sub OnClick(link As BarItemLink)
			If Not Me.Enabled Then Return
			RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me, link))
		End Sub

		''' <summary>True when the item shows at run time.</summary>
		Friend ReadOnly Property IsShown As Boolean
			Get
				Return Me._visibility = BarItemVisibility.Always OrElse Me._visibility = BarItemVisibility.OnlyInRuntime
			End Get
		End Property

		''' <summary>The glyph to show: the small one, or else the large one.</summary>
		Friend ReadOnly Property ShownGlyph As Image
			Get
				Return If(Me._glyph, Me._largeGlyph)
			End Get
		End Property

		''' <summary>Makes a link that puts this item in a menu or bar.</summary>
		Friend Overridable Function CreateLink() As BarItemLink
			Return New BarItemLink(Me)
		End Function

		''' <summary>True when the item shows as the current state of a toggle.</summary>
		Friend Overridable ReadOnly Property IsChecked As Boolean
			Get
				Return False
			End Get
		End Property

		''' <summary>The links that open below this item, if any.</summary>
		Friend Overridable ReadOnly Property ChildLinks As BarItemLinkCollection
			Get
				Return Nothing
			End Get
		End Property

		''' <summary>Raised before the links below this item are shown.</summary>
		Friend Overridable Sub OnChildrenOpening()
		End Sub

		''' <summary>True when clicking the item only opens the links below it.</summary>
		Friend Overridable ReadOnly Property OnlyOpensChildren As Boolean
			Get
				Return Me.ChildLinks IsNot Nothing
			End Get
		End Property

	End Class

	''' <summary>
	''' A button. With <see cref="ButtonStyle"/> Check it is a toggle whose state is
	''' <see cref="Down"/>; with DropDown it opens <see cref="DropDownControl"/>.
	''' </summary>
	Public Class BarButtonItem
		Inherits BarItem

		Private _down As Boolean
		Private _buttonStyle As BarButtonStyle = BarButtonStyle.Default
		Private _dropDown As PopupMenu
		Private _actAsDropDown As Boolean

		Public Sub New()
		End Sub

		''' <summary>Raised when <see cref="Down"/> changes.</summary>
		Public Event DownChanged As ItemClickEventHandler

		''' <summary>How the button behaves.</summary>
		Public Property ButtonStyle As BarButtonStyle
			Get
				Return Me._buttonStyle
			End Get
			Set(value As BarButtonStyle)
				Me._buttonStyle = value
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>Whether a toggle button is pressed.</summary>
		Public Property Down As Boolean
			Get
				Return Me._down
			End Get
			Set(value As Boolean)
				If Me._down = value Then Return
				Me._down = value
				If value Then BarLinkGroups.ReleaseOthers(Me, Me.GroupIndex)
				Me.RaiseViewChanged()
				RaiseEvent DownChanged(Me, New ItemClickEventArgs(Me, Nothing))
			End Set
		End Property

		''' <summary>Toggle buttons with the same non-zero group index act as one choice.</summary>
		Public Property GroupIndex As Integer

		''' <summary>Whether a toggle in a group may be released so that none is pressed.</summary>
		Public Property AllowAllUp As Boolean

		''' <summary>The menu opened by the drop-down arrow.</summary>
		Public Property DropDownControl As PopupMenu
			Get
				Return Me._dropDown
			End Get
			Set(value As PopupMenu)
				Me._dropDown = value
				Me.RaiseViewChanged()
			End Set
		End Property

		''' <summary>Whether a click on a DropDown-style button opens the drop-down instead of running it.</summary>
		Public Property ActAsDropDown As Boolean
			Get
				Return Me._actAsDropDown
			End Get
			Set(value As Boolean)
				Me._actAsDropDown = value
				Me.RaiseViewChanged()
			End Set
		End Property

		Friend ReadOnly Property IsToggle As Boolean
			Get
				Return Me._buttonStyle = BarButtonStyle.Check OrElse Me._buttonStyle = BarButtonStyle.CheckDropDown
			End Get
		End Property

		Protected Friend Overrides Sub OnClick(link As BarItemLink)
			If Not Me.Enabled Then Return
			If Me.IsToggle Then
				If Me.GroupIndex = 0 OrElse Not Me._down Then
					Me.Down = Not Me._down
				ElseIf Me.AllowAllUp Then
					Me.Down = False
				End If
			End If
			MyBase.OnClick(link)
		End Sub

		Friend Overrides Function CreateLink() As BarItemLink
			Return New BarButtonItemLink(Me)
		End Function

		Friend Overrides ReadOnly Property IsChecked As Boolean
			Get
				Return Me.IsToggle AndAlso Me._down
			End Get
		End Property

		Friend Overrides ReadOnly Property ChildLinks As BarItemLinkCollection
			Get
				If Me._dropDown IsNot Nothing AndAlso (Me._buttonStyle = BarButtonStyle.DropDown OrElse Me._buttonStyle = BarButtonStyle.CheckDropDown) Then
					Return Me._dropDown.ItemLinks
				End If
				Return Nothing
			End Get
		End Property

		Friend Overrides Sub OnChildrenOpening()
			If Me._dropDown IsNot Nothing Then Me._dropDown.RaiseBeforePopup()
		End Sub

		Friend Overrides ReadOnly Property OnlyOpensChildren As Boolean
			Get
				Return Me.ChildLinks IsNot Nothing AndAlso Me._actAsDropDown
			End Get
		End Property

	End Class

	''' <summary>
	''' A check box item: each click flips <see cref="Checked"/>. Items with the same non-zero
	''' <see cref="GroupIndex"/> act as one choice.
	''' </summary>
	Public Class BarCheckItem
		Inherits BarItem

		Private _checked As Boolean

		Public Sub New()
		End Sub

		''' <summary>Raised when <see cref="Checked"/> changes.</summary>
		Public Event CheckedChanged As ItemClickEventHandler

		''' <summary>Whether the item is checked.</summary>
		Public Property Checked As Boolean
			Get
				Return Me._checked
			End Get
			Set(value As Boolean)
				If Me._checked = value Then Return
				Me._checked = value
				If value Then BarLinkGroups.ReleaseOthers(Me, Me.GroupIndex)
				Me.RaiseViewChanged()
				RaiseEvent CheckedChanged(Me, New ItemClickEventArgs(Me, Nothing))
			End Set
		End Property

		''' <summary>Check items with the same non-zero group index act as one choice.</summary>
		Public Property GroupIndex As Integer

		Protected Friend Overrides Sub OnClick(link As BarItemLink)
			If Not Me.Enabled Then Return
			If Me.GroupIndex = 0 Then
				Me.Checked = Not Me._checked
			Else
				Me.Checked = True
			End If
			MyBase.OnClick(link)
		End Sub

		Friend Overrides ReadOnly Property IsChecked As Boolean
			Get
				Return Me._checked
			End Get
		End Property

	End Class

	''' <summary>
	''' A text that shows in a bar; clicking it raises <see cref="BarItem.ItemClick"/> like any item.
	''' </summary>
	Public Class BarStaticItem
		Inherits BarItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>
	''' An item that edits a value in a bar. The stand-in shows it as a plain item.
	''' </summary>
	Public Class BarEditItem
		Inherits BarItem

		Public Sub New()
		End Sub

		''' <summary>The editor settings.</summary>
		Public Property Edit As DevExpress.XtraEditors.Repository.RepositoryItem

		''' <summary>The value edited.</summary>
		Public Property EditValue As Object

		''' <summary>The editor's width.</summary>
		Public Property EditWidth As Integer

	End Class

	''' <summary>
	''' A menu item that opens further items.
	''' </summary>
	Public Class BarSubItem
		Inherits BarItem
		Implements BarLinksHolder

		Public Sub New()
			Me.ItemLinks = New BarItemLinkCollection(Me)
			Me.LinksPersistInfo = New LinksInfo(Me.ItemLinks)
		End Sub

		''' <summary>Raised before the items inside are shown.</summary>
		Public Event Popup As EventHandler

		''' <summary>The items inside, in order.</summary>
		Public ReadOnly Property ItemLinks As BarItemLinkCollection Implements BarLinksHolder.ItemLinks

		''' <summary>The items inside as the designer lists them.</summary>
		Public ReadOnly Property LinksPersistInfo As LinksInfo Implements BarLinksHolder.LinksPersistInfo

		''' <summary>Adds an item inside.</summary>
		Public Function AddItem(item As BarItem) As BarItemLink Implements BarLinksHolder.AddItem
			Return Me.ItemLinks.Add(item)
		End Function

		''' <summary>Adds items inside.</summary>
		Public Sub AddItems(items As BarItem())
			For Each item As BarItem In items
				Me.ItemLinks.Add(item)
			Next
		End Sub

		Friend Overrides ReadOnly Property ChildLinks As BarItemLinkCollection
			Get
				Return Me.ItemLinks
			End Get
		End Property

		Friend Overrides Sub OnChildrenOpening()
			RaiseEvent Popup(Me, EventArgs.Empty)
		End Sub

	End Class

	''' <summary>
	''' A row of small buttons shown together. Its items stand in the menu or bar where the group
	''' stands, and hide with it.
	''' </summary>
	Public Class BarButtonGroup
		Inherits BarItem
		Implements BarLinksHolder

		Public Sub New()
			Me.ItemLinks = New BarItemLinkCollection(Me)
			Me.LinksPersistInfo = New LinksInfo(Me.ItemLinks)
		End Sub

		''' <summary>The buttons, in order.</summary>
		Public ReadOnly Property ItemLinks As BarItemLinkCollection Implements BarLinksHolder.ItemLinks

		''' <summary>The buttons as the designer lists them.</summary>
		Public ReadOnly Property LinksPersistInfo As LinksInfo Implements BarLinksHolder.LinksPersistInfo

		''' <summary>Adds a button.</summary>
		Public Function AddItem(item As BarItem) As BarItemLink Implements BarLinksHolder.AddItem
			Return Me.ItemLinks.Add(item)
		End Function

	End Class

	''' <summary>
	''' Keeps toggles of one group to a single choice.
	''' </summary>
	Friend NotInheritable Class BarLinkGroups

		Private Sub New()
		End Sub

		''' <summary>
		''' Releases the other toggles with the same group index that stand beside the item.
		''' </summary>
		Friend Shared Sub ReleaseOthers(item As BarItem, groupIndex As Integer)
			If groupIndex = 0 Then Return
			For Each link As BarItemLink In item.Links.ToList()
				If link.Owner Is Nothing Then Continue For
				For Each sibling As BarItemLink In link.Owner.ToList()
					If sibling.Item Is item Then Continue For
					Dim button As BarButtonItem = TryCast(sibling.Item, BarButtonItem)
					If button IsNot Nothing AndAlso button.GroupIndex = groupIndex Then button.Down = False
					Dim check As BarCheckItem = TryCast(sibling.Item, BarCheckItem)
					If check IsNot Nothing AndAlso check.GroupIndex = groupIndex Then check.Checked = False
				Next
			Next
		End Sub

	End Class

#End Region

#Region "Links"

	''' <summary>
	''' Something that holds item links: a sub menu, a popup menu, a bar, a ribbon page group.
	''' </summary>
	Public Interface BarLinksHolder

		''' <summary>The links, in order.</summary>
		ReadOnly Property ItemLinks As BarItemLinkCollection

		''' <summary>The links as the designer lists them.</summary>
		ReadOnly Property LinksPersistInfo As LinksInfo

		''' <summary>Adds a link to an item.</summary>
		Function AddItem(item As BarItem) As BarItemLink

	End Interface

	''' <summary>
	''' One place where an item shows: its position in a menu, bar or ribbon page group.
	''' </summary>
	Public Class BarItemLink

		Private _beginGroup As Boolean

		Protected Friend Sub New(item As BarItem)
			Me.Item = item
		End Sub

		''' <summary>The item shown.</summary>
		Public ReadOnly Property Item As BarItem

		''' <summary>The object the link shows (the item).</summary>
		Public ReadOnly Property LinkedObject As Object
			Get
				Return Me.Item
			End Get
		End Property

		''' <summary>The item's caption.</summary>
		Public ReadOnly Property Caption As String
			Get
				Return Me.Item.Caption
			End Get
		End Property

		''' <summary>Whether a dividing line comes before the link.</summary>
		Public Property BeginGroup As Boolean
			Get
				Return Me._beginGroup
			End Get
			Set(value As Boolean)
				If Me._beginGroup = value Then Return
				Me._beginGroup = value
				If Me.Owner IsNot Nothing Then Me.Owner.RaiseChanged()
			End Set
		End Property

		''' <summary>The collection the link stands in.</summary>
		Friend Property Owner As BarItemLinkCollection

	End Class

	''' <summary>
	''' A link to a bar button.
	''' </summary>
	Public Class BarButtonItemLink
		Inherits BarItemLink

		Protected Friend Sub New(item As BarButtonItem)
			MyBase.New(item)
		End Sub

		''' <summary>The button shown.</summary>
		Public Shadows ReadOnly Property Item As BarButtonItem
			Get
				Return DirectCast(MyBase.Item, BarButtonItem)
			End Get
		End Property

	End Class

	''' <summary>
	''' The links of a menu, bar or ribbon page group, in order. Also the list of every place an
	''' item shows (<see cref="BarItem.Links"/>), which has no holder.
	''' </summary>
	Public Class BarItemLinkCollection
		Inherits System.Collections.ObjectModel.Collection(Of BarItemLink)

		Private ReadOnly _holder As Object

		Friend Sub New(holder As Object)
			Me._holder = holder
		End Sub

		''' <summary>Raised (inside this library) when links are added, removed or regrouped.</summary>
		Friend Event Changed As EventHandler

		Friend Sub RaiseChanged()
			RaiseEvent Changed(Me, EventArgs.Empty)
		End Sub

		''' <summary>The menu, bar or group that holds the links.</summary>
		Friend ReadOnly Property Holder As Object
			Get
				Return Me._holder
			End Get
		End Property

		''' <summary>Adds a link to an item at the end.</summary>
		Public Overloads Function Add(item As BarItem) As BarItemLink
			Return Me.Add(item, False)
		End Function

		''' <summary>Adds a link to an item at the end, optionally starting a new group.</summary>
		Public Overloads Function Add(item As BarItem, beginGroup As Boolean) As BarItemLink
			If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
			Dim link As BarItemLink = item.CreateLink()
			link.BeginGroup = beginGroup
			Me.Add(link)
			Return link
		End Function

		''' <summary>Adds a link to an item at a position.</summary>
		Public Overloads Function Insert(index As Integer, item As BarItem) As BarItemLink
			Dim link As BarItemLink = item.CreateLink()
			Me.Insert(index, link)
			Return link
		End Function

		Protected Overrides Sub InsertItem(index As Integer, link As BarItemLink)
			MyBase.InsertItem(index, link)
			If Me._holder IsNot Nothing Then
				link.Owner = Me
				link.Item.Links.Add(link)
			End If
			Me.RaiseChanged()
		End Sub

		Protected Overrides Sub RemoveItem(index As Integer)
			Dim link As BarItemLink = Me(index)
			MyBase.RemoveItem(index)
			If Me._holder IsNot Nothing Then
				link.Owner = Nothing
				link.Item.Links.Remove(link)
			End If
			Me.RaiseChanged()
		End Sub

		Protected Overrides Sub ClearItems()
			If Me._holder IsNot Nothing Then
				For Each link As BarItemLink In Me
					link.Owner = Nothing
					link.Item.Links.Remove(link)
				Next
			End If
			MyBase.ClearItems()
			Me.RaiseChanged()
		End Sub

		Protected Overrides Sub SetItem(index As Integer, link As BarItemLink)
			Me.RemoveItem(index)
			Me.InsertItem(index, link)
		End Sub

	End Class

	''' <summary>
	''' A link as the designer writes it: an item and whether it starts a group.
	''' </summary>
	Public Class LinkPersistInfo

		Public Sub New(item As BarItem)
			Me.New(item, False)
		End Sub

		Public Sub New(item As BarItem, beginGroup As Boolean)
			Me.Item = item
			Me.BeginGroup = beginGroup
		End Sub

		''' <summary>The item.</summary>
		Public ReadOnly Property Item As BarItem

		''' <summary>Whether a dividing line comes before it.</summary>
		Public ReadOnly Property BeginGroup As Boolean

	End Class

	''' <summary>
	''' The designer's list of links; adding to it adds the links to the holder.
	''' </summary>
	Public Class LinksInfo
		Inherits System.Collections.ObjectModel.Collection(Of LinkPersistInfo)

		Private ReadOnly _links As BarItemLinkCollection

		Friend Sub New(links As BarItemLinkCollection)
			Me._links = links
		End Sub

		''' <summary>Adds links in order.</summary>
		Public Sub AddRange(infos As LinkPersistInfo())
			For Each info As LinkPersistInfo In infos
				Me.Add(info)
			Next
		End Sub

		Protected Overrides Sub InsertItem(index As Integer, info As LinkPersistInfo)
			MyBase.InsertItem(index, info)
			If info IsNot Nothing AndAlso info.Item IsNot Nothing Then Me._links.Add(info.Item, info.BeginGroup)
		End Sub

	End Class

#End Region

End Namespace

Namespace DevExpress.XtraBars.InternalItems

	''' <summary>
	''' The link of the ribbon's expand/collapse button. The stand-in ribbon is a menu bar and has
	''' no such button; the type is there for the program's type test.
	''' </summary>
	Public Class RibbonExpandCollapseItemLink
		Inherits DevExpress.XtraBars.BarItemLink

		Public Sub New(item As DevExpress.XtraBars.BarItem)
			MyBase.New(item)
		End Sub

	End Class

End Namespace
