' Stand-in for the DevExpress library (DevExpress.XtraBars): the part, inside this library only, that
' shows item links as Windows Forms tool strip items, written for this program's menus, bars and
' ribbon.

Imports DevExpress.Utils

Namespace DevExpress.XtraBars

	''' <summary>
	''' What shows links: a bar manager or a ribbon. It may have a tool tip controller.
	''' </summary>
	Friend Interface IBarViewHost

		''' <summary>The controller that may change tool tips before they show, or Nothing.</summary>
		ReadOnly Property ToolTipController As ToolTipController

	End Interface

	''' <summary>
	''' Fills a tool strip item list (a menu's drop-down or a tool bar) with one view per link of
	''' one or more link lists, with a divider between lists and before links that begin a group.
	''' It rebuilds itself when the links change, and each view follows its item.
	''' </summary>
	Friend NotInheritable Class LinkStrip
		Implements IDisposable

		Private ReadOnly _target As ToolStripItemCollection
		Private ReadOnly _sources As Func(Of IList(Of BarItemLinkCollection))
		Private ReadOnly _inMenu As Boolean
		Private ReadOnly _host As IBarViewHost
		Private ReadOnly _undo As New List(Of Action)
		Private ReadOnly _children As New List(Of LinkStrip)
		Private ReadOnly _keep As Integer
		Private _disposed As Boolean

		''' <summary>
		''' Fills the target from the link lists; the first <paramref name="keep"/> items already in
		''' the target stay as they are.
		''' </summary>
		Friend Sub New(target As ToolStripItemCollection, sources As Func(Of IList(Of BarItemLinkCollection)), inMenu As Boolean, host As IBarViewHost, Optional keep As Integer = 0)
			Me._target = target
			Me._sources = sources
			Me._inMenu = inMenu
			Me._host = host
			Me._keep = keep
			Me.Rebuild()
		End Sub

		Friend Sub New(target As ToolStripItemCollection, links As BarItemLinkCollection, inMenu As Boolean, host As IBarViewHost, Optional keep As Integer = 0)
			Me.New(target, Function() New BarItemLinkCollection() {links}, inMenu, host, keep)
		End Sub

		''' <summary>
		''' Throws away the views and makes them again from the links.
		''' </summary>
		Friend Sub Rebuild()
			If Me._disposed Then Return
			Me.Release()
			For Each links As BarItemLinkCollection In Me._sources()
				If links Is Nothing Then Continue For
				Me.Hook(links)
				Dim first As Boolean = True
				For Each link As BarItemLink In links.ToList()
					Me.AddLink(link, first, Nothing)
					first = False
				Next
			Next
		End Sub

		Private Sub Hook(links As BarItemLinkCollection)
			Dim handler As EventHandler = Sub(s, e) Me.Rebuild()
			AddHandler links.Changed, handler
			Me._undo.Add(Sub() RemoveHandler links.Changed, handler)
		End Sub

		Private Sub AddSeparator()
			If Me._target.Count > Me._keep AndAlso Not TypeOf Me._target(Me._target.Count - 1) Is ToolStripSeparator Then
				Me._target.Add(New ToolStripSeparator())
			End If
		End Sub

		Private Sub AddLink(link As BarItemLink, firstOfList As Boolean, group As BarButtonGroup)
			Dim buttonGroup As BarButtonGroup = TryCast(link.Item, BarButtonGroup)
			If buttonGroup IsNot Nothing Then
				' A button group shows its buttons in place, with a divider before them.
				Me.AddSeparator()
				Me.Hook(buttonGroup.ItemLinks)
				For Each child As BarItemLink In buttonGroup.ItemLinks.ToList()
					Me.AddLink(child, False, buttonGroup)
				Next
				Return
			End If
			If firstOfList OrElse link.BeginGroup Then Me.AddSeparator()
			Me._target.Add(Me.CreateView(link, group))
		End Sub

		''' <summary>
		''' Makes the tool strip item for a link and keeps it in step with the item.
		''' </summary>
		Private Function CreateView(link As BarItemLink, group As BarButtonGroup) As ToolStripItem
			Dim item As BarItem = link.Item
			Dim children As BarItemLinkCollection = item.ChildLinks
			Dim view As ToolStripItem
			Dim dropDownItems As ToolStripItemCollection = Nothing
			If Me._inMenu Then
				Dim menuItem As New ToolStripMenuItem()
				view = menuItem
				If children IsNot Nothing Then
					dropDownItems = menuItem.DropDownItems
					If Not item.OnlyOpensChildren Then
						' The entry opens the drop-down, so the item's own command comes first in it.
						Dim own As New ToolStripMenuItem()
						Me.Follow(own, link, group)
						AddHandler own.Click, Sub(s, e) item.OnClick(link)
						menuItem.DropDownItems.Add(own)
						menuItem.DropDownItems.Add(New ToolStripSeparator())
					End If
				ElseIf TypeOf item Is BarStaticItem Then
					AddHandler menuItem.Click, Sub(s, e) item.OnClick(link)
				Else
					AddHandler menuItem.Click, Sub(s, e) item.OnClick(link)
				End If
			ElseIf children IsNot Nothing Then
				If item.OnlyOpensChildren Then
					Dim dropDownButton As New ToolStripDropDownButton()
					view = dropDownButton
					dropDownItems = dropDownButton.DropDownItems
				Else
					Dim splitButton As New ToolStripSplitButton()
					view = splitButton
					dropDownItems = splitButton.DropDownItems
					AddHandler splitButton.ButtonClick, Sub(s, e) item.OnClick(link)
				End If
			ElseIf TypeOf item Is BarStaticItem Then
				view = New ToolStripLabel()
				AddHandler view.Click, Sub(s, e) item.OnClick(link)
			Else
				view = New ToolStripButton()
				AddHandler view.Click, Sub(s, e) item.OnClick(link)
			End If

			If dropDownItems IsNot Nothing Then
				Dim dropDown As ToolStripDropDownItem = DirectCast(view, ToolStripDropDownItem)
				Dim childStrip As New LinkStrip(dropDownItems, children, True, Me._host, dropDownItems.Count)
				Me._children.Add(childStrip)
				AddHandler dropDown.DropDownOpening, Sub(s, e)
					item.OnChildrenOpening()
					childStrip.Rebuild()
				End Sub
				Dim toolDropDown As ToolStripDropDown = dropDown.DropDown
				If toolDropDown IsNot Nothing Then toolDropDown.ShowItemToolTips = True
			End If

			Me.Follow(view, link, group)
			Return view
		End Function

		''' <summary>
		''' Shows the item's state on the view now and whenever it changes.
		''' </summary>
		Private Sub Follow(view As ToolStripItem, link As BarItemLink, group As BarButtonGroup)
			Dim item As BarItem = link.Item
			Dim hadChildren As BarItemLinkCollection = item.ChildLinks
			Dim onlyOpened As Boolean = item.OnlyOpensChildren
			Dim update As EventHandler = Sub(s, e)
				If view.IsDisposed Then Return
				If Not Object.ReferenceEquals(item.ChildLinks, hadChildren) OrElse item.OnlyOpensChildren <> onlyOpened Then
					' A drop-down was added or removed: the view must be made anew.
					Me.Rebuild()
					Return
				End If
				Me.Show(view, item, group)
			End Sub
			AddHandler item.ViewChanged, update
			Me._undo.Add(Sub() RemoveHandler item.ViewChanged, update)
			If group IsNot Nothing Then
				AddHandler group.ViewChanged, update
				Me._undo.Add(Sub() RemoveHandler group.ViewChanged, update)
			End If
			AddHandler view.MouseEnter, Sub(s, e) Me.PrepareToolTip(view, link)
			Me.Show(view, item, group)
		End Sub

		Private Sub Show(view As ToolStripItem, item As BarItem, group As BarButtonGroup)
			view.Text = item.Caption
			view.Enabled = item.Enabled
			view.Available = item.IsShown AndAlso (group Is Nothing OrElse group.IsShown)
			view.Image = item.ShownGlyph
			view.ToolTipText = PlainToolTip(item)
			Dim menuItem As ToolStripMenuItem = TryCast(view, ToolStripMenuItem)
			If menuItem IsNot Nothing Then
				menuItem.Checked = item.IsChecked
				menuItem.ShortcutKeyDisplayString = If(String.IsNullOrEmpty(item.ShortcutKeyDisplayString), Nothing, item.ShortcutKeyDisplayString)
				Dim keys As Keys = If(item.ItemShortcut Is Nothing, Keys.None, item.ItemShortcut.Key)
				Try
					menuItem.ShortcutKeys = If(keys <> Keys.None AndAlso ToolStripManager.IsValidShortcut(keys), keys, Keys.None)
				Catch ex As System.ComponentModel.InvalidEnumArgumentException
					menuItem.ShortcutKeys = Keys.None
				End Try
				menuItem.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
			Else
				Dim button As ToolStripButton = TryCast(view, ToolStripButton)
				If button IsNot Nothing Then button.Checked = item.IsChecked
				If view.Image Is Nothing OrElse TypeOf view Is ToolStripLabel Then
					view.DisplayStyle = ToolStripItemDisplayStyle.Text
				ElseIf item.PaintStyle = BarItemPaintStyle.Caption OrElse item.PaintStyle = BarItemPaintStyle.CaptionGlyph Then
					view.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
				Else
					view.DisplayStyle = ToolStripItemDisplayStyle.Image
				End If
			End If
		End Sub

		''' <summary>The tool tip without the controller: the rich tip, the hint, or the caption.</summary>
		Private Shared Function PlainToolTip(item As BarItem) As String
			If item.SuperTip IsNot Nothing AndAlso Not item.SuperTip.IsEmpty Then Return item.SuperTip.GetPlainText()
			If Not String.IsNullOrEmpty(item.Hint) Then Return item.Hint
			Return item.Caption
		End Function

		''' <summary>
		''' Lets the host's tool tip controller change the tool tip as the mouse comes to the view.
		''' </summary>
		Private Sub PrepareToolTip(view As ToolStripItem, link As BarItemLink)
			If Me._host Is Nothing OrElse Me._host.ToolTipController Is Nothing OrElse view.IsDisposed Then Return
			Dim item As BarItem = link.Item
			view.ToolTipText = Me._host.ToolTipController.PrepareText(link, item.SuperTip, PlainToolTip(item))
		End Sub

		''' <summary>
		''' Unhooks and throws away the views.
		''' </summary>
		Private Sub Release()
			For Each undo As Action In Me._undo
				undo()
			Next
			Me._undo.Clear()
			For Each child As LinkStrip In Me._children
				child.Dispose()
			Next
			Me._children.Clear()
			While Me._target.Count > Me._keep
				Dim view As ToolStripItem = Me._target(Me._target.Count - 1)
				Me._target.RemoveAt(Me._target.Count - 1)
				view.Dispose()
			End While
		End Sub

		Public Sub Dispose() Implements IDisposable.Dispose
			If Me._disposed Then Return
			Me.Release()
			Me._disposed = True
		End Sub

	End Class

End Namespace
