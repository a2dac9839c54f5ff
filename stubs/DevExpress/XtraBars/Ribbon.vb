' Stand-in for the DevExpress library (DevExpress.XtraBars.Ribbon and DevExpress.XtraBars.Commands),
' written from this program's calls on plain Windows Forms. The ribbon shows as a menu bar: the
' application menu first, then one menu per visible page whose entries are the items of its visible
' groups (a divider between groups); the quick access tool bar and the page header items show as
' tool bar buttons at the right.

Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Ribbon

	''' <summary>
	''' A list that tells (inside this library) when it changes.
	''' </summary>
	Public Class RibbonItemCollection(Of T)
		Inherits System.Collections.ObjectModel.Collection(Of T)

		Friend Event Changed As EventHandler

		Friend Sub RaiseChanged()
			RaiseEvent Changed(Me, EventArgs.Empty)
		End Sub

		''' <summary>Adds items in order.</summary>
		Public Sub AddRange(items As T())
			For Each item As T In items
				Me.Add(item)
			Next
		End Sub

		Protected Overrides Sub InsertItem(index As Integer, item As T)
			MyBase.InsertItem(index, item)
			Me.RaiseChanged()
		End Sub

		Protected Overrides Sub RemoveItem(index As Integer)
			MyBase.RemoveItem(index)
			Me.RaiseChanged()
		End Sub

		Protected Overrides Sub ClearItems()
			MyBase.ClearItems()
			Me.RaiseChanged()
		End Sub

		Protected Overrides Sub SetItem(index As Integer, item As T)
			MyBase.SetItem(index, item)
			Me.RaiseChanged()
		End Sub

	End Class

	''' <summary>The pages of a ribbon or of a page category.</summary>
	Public Class RibbonPageCollection
		Inherits RibbonItemCollection(Of RibbonPage)
	End Class

	''' <summary>The groups of a ribbon page.</summary>
	Public Class RibbonPageGroupCollection
		Inherits RibbonItemCollection(Of RibbonPageGroup)
	End Class

	''' <summary>The page categories of a ribbon.</summary>
	Public Class RibbonPageCategoryCollection
		Inherits RibbonItemCollection(Of RibbonPageCategory)
	End Class

	''' <summary>
	''' Something of the ribbon with a text and a visible switch.
	''' </summary>
	Public MustInherit Class RibbonElement
		Inherits Component

		Private _text As String = String.Empty
		Private _visible As Boolean = True

		Friend Event Changed As EventHandler

		''' <summary>The name.</summary>
		Public Property Name As String = String.Empty

		''' <summary>Any object the program keeps with it.</summary>
		Public Property Tag As Object

		''' <summary>The text shown.</summary>
		Public Property Text As String
			Get
				Return Me._text
			End Get
			Set(value As String)
				Me._text = If(value, String.Empty)
				RaiseEvent Changed(Me, EventArgs.Empty)
			End Set
		End Property

		''' <summary>Whether it shows.</summary>
		Public Property Visible As Boolean
			Get
				Return Me._visible
			End Get
			Set(value As Boolean)
				Me._visible = value
				RaiseEvent Changed(Me, EventArgs.Empty)
			End Set
		End Property

	End Class

	''' <summary>
	''' A ribbon page: a menu of the ribbon's menu bar.
	''' </summary>
	Public Class RibbonPage
		Inherits RibbonElement

		Public Sub New()
		End Sub

		Public Sub New(text As String)
			Me.Text = text
		End Sub

		''' <summary>The page's groups, in order.</summary>
		Public ReadOnly Property Groups As New RibbonPageGroupCollection()

	End Class

	''' <summary>
	''' A group of items on a ribbon page; its items show together in the page's menu.
	''' </summary>
	Public Class RibbonPageGroup
		Inherits RibbonElement
		Implements BarLinksHolder

		Public Sub New()
			Me.ItemLinks = New BarItemLinkCollection(Me)
			Me.LinksPersistInfo = New LinksInfo(Me.ItemLinks)
		End Sub

		Public Sub New(text As String)
			Me.New()
			Me.Text = text
		End Sub

		''' <summary>The group's items, in order.</summary>
		Public ReadOnly Property ItemLinks As BarItemLinkCollection Implements BarLinksHolder.ItemLinks

		''' <summary>The group's items as the designer lists them.</summary>
		Public ReadOnly Property LinksPersistInfo As LinksInfo Implements BarLinksHolder.LinksPersistInfo

		''' <summary>Adds an item to the group.</summary>
		Public Function AddItem(item As BarItem) As BarItemLink Implements BarLinksHolder.AddItem
			Return Me.ItemLinks.Add(item)
		End Function

	End Class

	''' <summary>
	''' A set of ribbon pages shown only in some situations; its pages show while it is visible.
	''' </summary>
	Public Class RibbonPageCategory
		Inherits RibbonElement

		Public Sub New()
		End Sub

		Public Sub New(text As String, color As Color)
			Me.Text = text
			Me.Color = color
		End Sub

		''' <summary>The category's colour.</summary>
		Public Property Color As Color

		''' <summary>The category's pages.</summary>
		Public ReadOnly Property Pages As New RibbonPageCollection()

	End Class

	''' <summary>
	''' The ribbon's quick access tool bar.
	''' </summary>
	Public Class RibbonQuickAccessToolbar

		Friend Sub New()
			Me.ItemLinks = New BarItemLinkCollection(Me)
		End Sub

		''' <summary>The tool bar's items.</summary>
		Public ReadOnly Property ItemLinks As BarItemLinkCollection

	End Class

	''' <summary>
	''' Tells <see cref="RibbonControl.SelectedPageChanged"/> handlers nothing more than that the page
	''' changed.
	''' </summary>
	Public Delegate Sub RibbonPageChangedEventHandler(sender As Object, e As EventArgs)

	''' <summary>
	''' The ribbon, shown as a menu bar at the top of the form: an application menu, one menu per
	''' visible page, then the quick access and page header items as buttons. Every item of every
	''' visible group of every visible page can be reached from the menus.
	''' </summary>
	Public Class RibbonControl
		Inherits Control
		Implements ISupportInitialize, IBarViewHost

		Private ReadOnly _menu As MenuStrip
		Private ReadOnly _buttons As ToolStrip
		Private ReadOnly _strips As New List(Of LinkStrip)
		Private ReadOnly _undo As New List(Of Action)
		Private _updateCount As Integer
		Private _initializing As Boolean
		Private _dirty As Boolean = True
		Private _posted As Boolean
		Private _selectedPage As RibbonPage
		Private _applicationMenu As Object
		Private _applicationText As String = String.Empty

		Public Sub New()
			Me._buttons = New ToolStrip()
			Me._buttons.Dock = DockStyle.Right
			Me._buttons.AutoSize = True
			Me._buttons.GripStyle = ToolStripGripStyle.Hidden
			Me._buttons.ShowItemToolTips = True
			Me._menu = New MenuStrip()
			Me._menu.Dock = DockStyle.Fill
			Me._menu.ShowItemToolTips = True
			Me.Controls.Add(Me._menu)
			Me.Controls.Add(Me._buttons)
			Me.Dock = DockStyle.Top
			Me.Height = Me._menu.PreferredSize.Height
			Me.Toolbar = New RibbonQuickAccessToolbar()
			Me.PageHeaderItemLinks = New BarItemLinkCollection(Me)
			AddHandler Me.Pages.Changed, AddressOf Me.OnModelChanged
			AddHandler Me.PageCategories.Changed, AddressOf Me.OnModelChanged
		End Sub

		''' <summary>Raised when <see cref="SelectedPage"/> changes.</summary>
		Public Event SelectedPageChanged As RibbonPageChangedEventHandler

		''' <summary>The pages that belong to no category, in order.</summary>
		Public ReadOnly Property Pages As New RibbonPageCollection()

		''' <summary>The page categories; their pages follow the plain pages.</summary>
		Public ReadOnly Property PageCategories As New RibbonPageCategoryCollection()

		''' <summary>Every item the ribbon holds.</summary>
		Public ReadOnly Property Items As New BarItems()

		''' <summary>The quick access tool bar.</summary>
		Public ReadOnly Property Toolbar As RibbonQuickAccessToolbar

		''' <summary>Items shown at the right of the page headers.</summary>
		Public ReadOnly Property PageHeaderItemLinks As BarItemLinkCollection

		''' <summary>The ribbon's status bar, if any.</summary>
		Public Property StatusBar As RibbonStatusBar

		''' <summary>The controller that may change tool tips before they show.</summary>
		Public Property ToolTipController As ToolTipController Implements IBarViewHost.ToolTipController

		''' <summary>The highest item number in use.</summary>
		Public Property MaxItemId As Integer

		''' <summary>The application menu (a <see cref="PopupMenu"/>), shown as the first menu.</summary>
		Public Property ApplicationButtonDropDownControl As Object
			Get
				Return Me._applicationMenu
			End Get
			Set(value As Object)
				Me._applicationMenu = value
				Me.RequestRebuild()
			End Set
		End Property

		''' <summary>The title of the application menu.</summary>
		Public Property ApplicationButtonText As String
			Get
				Return Me._applicationText
			End Get
			Set(value As String)
				Me._applicationText = If(value, String.Empty)
				Me.RequestRebuild()
			End Set
		End Property

		''' <summary>The page the user is on.</summary>
		Public Property SelectedPage As RibbonPage
			Get
				Return Me._selectedPage
			End Get
			Set(value As RibbonPage)
				If Me._selectedPage Is value Then Return
				Me._selectedPage = value
				RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
			End Set
		End Property

		''' <summary>Holds off showing changes until <see cref="EndUpdate"/>.</summary>
		Public Sub BeginUpdate()
			Me._updateCount += 1
		End Sub

		''' <summary>Shows the changes made since <see cref="BeginUpdate"/>.</summary>
		Public Sub EndUpdate()
			If Me._updateCount > 0 Then Me._updateCount -= 1
			If Me._updateCount = 0 AndAlso Me._dirty Then Me.RequestRebuild()
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
			Me._initializing = True
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
			Me._initializing = False
			Me.RequestRebuild()
		End Sub

		Private Sub OnModelChanged(sender As Object, e As EventArgs)
			Me.RequestRebuild()
		End Sub

		''' <summary>
		''' Marks the menus out of date and rebuilds them once things settle.
		''' </summary>
		Private Sub RequestRebuild()
			Me._dirty = True
			If Me._updateCount > 0 OrElse Me._initializing OrElse Not Me.IsHandleCreated OrElse Me._posted Then Return
			Me._posted = True
			Me.BeginInvoke(New MethodInvoker(Sub()
				Me._posted = False
				If Me._dirty AndAlso Not Me.IsDisposed Then Me.Rebuild()
			End Sub))
		End Sub

		Protected Overrides Sub OnHandleCreated(e As EventArgs)
			MyBase.OnHandleCreated(e)
			If Me._dirty AndAlso Not Me._initializing Then Me.Rebuild()
		End Sub

		''' <summary>
		''' Makes the menus again from the pages, groups and links.
		''' </summary>
		Friend Sub Rebuild()
			Me._dirty = False
			For Each undo As Action In Me._undo
				undo()
			Next
			Me._undo.Clear()
			For Each strip As LinkStrip In Me._strips
				strip.Dispose()
			Next
			Me._strips.Clear()
			For Each old As ToolStripItem In Me._menu.Items.Cast(Of ToolStripItem)().ToList()
				old.Dispose()
			Next
			Me._menu.Items.Clear()

			Me._menu.SuspendLayout()
			Dim popup As PopupMenu = TryCast(Me._applicationMenu, PopupMenu)
			If popup IsNot Nothing Then
				Dim appMenu As New ToolStripMenuItem(If(String.IsNullOrEmpty(Me._applicationText), "File", Me._applicationText))
				Dim strip As New LinkStrip(appMenu.DropDownItems, popup.ItemLinks, True, Me)
				Me._strips.Add(strip)
				AddHandler appMenu.DropDownOpening, Sub(s, e)
					popup.RaiseBeforePopup()
					strip.Rebuild()
				End Sub
				Me._menu.Items.Add(appMenu)
			End If

			For Each page As RibbonPage In Me.Pages.ToList()
				Me.AddPage(page, Nothing)
			Next
			For Each category As RibbonPageCategory In Me.PageCategories.ToList()
				Me.Watch(category)
				Me.Watch(category.Pages)
				For Each page As RibbonPage In category.Pages.ToList()
					Me.AddPage(page, category)
				Next
			Next
			Me._menu.ResumeLayout()

			Me._strips.Add(New LinkStrip(Me._buttons.Items, Function() New BarItemLinkCollection() {Me.Toolbar.ItemLinks, Me.PageHeaderItemLinks}, False, Me))
			Me._buttons.Visible = Me.Toolbar.ItemLinks.Count + Me.PageHeaderItemLinks.Count > 0
		End Sub

		Private Sub AddPage(page As RibbonPage, category As RibbonPageCategory)
			Me.Watch(page)
			Me.Watch(page.Groups)
			Dim pageMenu As New ToolStripMenuItem(page.Text)
			pageMenu.Available = page.Visible AndAlso (category Is Nothing OrElse category.Visible)
			For Each group As RibbonPageGroup In page.Groups
				Me.Watch(group)
			Next
			Dim strip As New LinkStrip(pageMenu.DropDownItems, Function() page.Groups.Where(Function(g) g.Visible).Select(Function(g) g.ItemLinks).ToList(), True, Me)
			Me._strips.Add(strip)
			AddHandler pageMenu.DropDownOpening, Sub(s, e) Me.SelectedPage = page
			Dim dropDown As ToolStripDropDown = pageMenu.DropDown
			If dropDown IsNot Nothing Then dropDown.ShowItemToolTips = True
			Me._menu.Items.Add(pageMenu)
		End Sub

		Private Sub Watch(element As RibbonElement)
			Dim handler As EventHandler = AddressOf Me.OnModelChanged
			AddHandler element.Changed, handler
			Me._undo.Add(Sub() RemoveHandler element.Changed, handler)
		End Sub

		Private Sub Watch(Of T)(list As RibbonItemCollection(Of T))
			Dim handler As EventHandler = AddressOf Me.OnModelChanged
			AddHandler list.Changed, handler
			Me._undo.Add(Sub() RemoveHandler list.Changed, handler)
		End Sub

		Protected Overrides Sub Dispose(disposing As Boolean)
			If disposing Then
				For Each undo As Action In Me._undo
					undo()
				Next
				Me._undo.Clear()
				For Each strip As LinkStrip In Me._strips
					strip.Dispose()
				Next
				Me._strips.Clear()
			End If
			MyBase.Dispose(disposing)
		End Sub

	End Class

	''' <summary>
	''' The ribbon's status bar at the bottom of the form; its items show as tool strip items.
	''' </summary>
	Public Class RibbonStatusBar
		Inherits StatusStrip
		Implements IBarViewHost

		Private ReadOnly _strip As LinkStrip

		Public Sub New()
			Me.ItemLinks = New BarItemLinkCollection(Me)
			Me.ShowItemToolTips = True
			Me._strip = New LinkStrip(Me.Items, Me.ItemLinks, False, Me)
		End Sub

		''' <summary>The ribbon the status bar belongs to.</summary>
		Public Property Ribbon As RibbonControl

		''' <summary>The status bar's items.</summary>
		Public ReadOnly Property ItemLinks As BarItemLinkCollection

		Private ReadOnly Property ToolTipController As ToolTipController Implements IBarViewHost.ToolTipController
			Get
				Return If(Me.Ribbon Is Nothing, Nothing, Me.Ribbon.ToolTipController)
			End Get
		End Property

	End Class

	''' <summary>
	''' A drop-down gallery; the stand-in shows it as a popup menu of its items.
	''' </summary>
	Public Class GalleryDropDown
		Inherits PopupMenu

		Public Sub New()
		End Sub

		Public Sub New(container As IContainer)
			MyBase.New(container)
		End Sub

	End Class

	''' <summary>
	''' A small floating tool bar over selected text. The stand-in keeps its items but does not
	''' float; the same commands stand in the ribbon's pages.
	''' </summary>
	Public Class RibbonMiniToolbar
		Inherits Component
		Implements BarLinksHolder

		Public Sub New()
			Me.ItemLinks = New BarItemLinkCollection(Me)
			Me.LinksPersistInfo = New LinksInfo(Me.ItemLinks)
		End Sub

		Public Sub New(container As IContainer)
			Me.New()
			If container IsNot Nothing Then container.Add(Me)
		End Sub

		''' <summary>The control the tool bar floats over.</summary>
		Public Property ParentControl As Control

		''' <summary>The tool bar's items.</summary>
		Public ReadOnly Property ItemLinks As BarItemLinkCollection Implements BarLinksHolder.ItemLinks

		''' <summary>The tool bar's items as the designer lists them.</summary>
		Public ReadOnly Property LinksPersistInfo As LinksInfo Implements BarLinksHolder.LinksPersistInfo

		''' <summary>Adds an item.</summary>
		Public Function AddItem(item As BarItem) As BarItemLink Implements BarLinksHolder.AddItem
			Return Me.ItemLinks.Add(item)
		End Function

	End Class

	''' <summary>
	''' A form with a ribbon.
	''' </summary>
	Public Class RibbonForm
		Inherits DevExpress.XtraEditors.XtraForm

		Public Sub New()
		End Sub

		''' <summary>The form's ribbon.</summary>
		Public Property Ribbon As RibbonControl

	End Class

End Namespace

Namespace DevExpress.XtraBars.Commands

	''' <summary>
	''' A gallery drop-down bound to editor commands; the stand-in shows it as a popup menu.
	''' </summary>
	Public Class CommandBarGalleryDropDown
		Inherits DevExpress.XtraBars.Ribbon.GalleryDropDown

		Public Sub New()
		End Sub

		Public Sub New(container As IContainer)
			MyBase.New(container)
		End Sub

	End Class

End Namespace
