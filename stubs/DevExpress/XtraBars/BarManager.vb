' Stand-in for the DevExpress library (DevExpress.XtraBars bar manager, bars, dock controls and popup
' menus), written from this program's calls on plain Windows Forms. Each bar shows as a ToolStrip in
' its dock control; each popup menu shows as a ContextMenuStrip.

Imports DevExpress.Utils

Namespace DevExpress.XtraBars

#Region "Bar manager"

	''' <summary>
	''' Holds a form's bars, bar items and popup menus. On EndInit (or ForceInitialize) each bar is
	''' shown as a tool bar in its dock control.
	''' </summary>
	Public Class BarManager
		Inherits Component
		Implements ISupportInitialize, IBarViewHost

		Private _initializing As Boolean
		Private _form As Control

		Public Sub New()
			Me.Bars = New BarCollection(Me)
			Me.DockControls = New BarDockControlCollection(Me)
		End Sub

		Public Sub New(container As IContainer)
			Me.New()
			If container IsNot Nothing Then container.Add(Me)
		End Sub

		''' <summary>The tool bars.</summary>
		Public ReadOnly Property Bars As BarCollection

		''' <summary>The categories the items are sorted into.</summary>
		Public ReadOnly Property Categories As New BarManagerCategoryCollection()

		''' <summary>Every item the manager holds.</summary>
		Public ReadOnly Property Items As New BarItems()

		''' <summary>The panels the bars dock in.</summary>
		Public ReadOnly Property DockControls As BarDockControlCollection

		''' <summary>Shared settings for the bars.</summary>
		Public Property Controller As BarAndDockingController

		''' <summary>The controller that may change tool tips before they show.</summary>
		Public Property ToolTipController As ToolTipController Implements IBarViewHost.ToolTipController

		''' <summary>The form (or control) the bars dock on.</summary>
		Public Property Form As Control
			Get
				Return Me._form
			End Get
			Set(value As Control)
				Me._form = value
				If Not Me._initializing Then Me.LayoutBars()
			End Set
		End Property

		''' <summary>The highest item number in use.</summary>
		Public Property MaxItemId As Integer

		''' <summary>Whether menus show all their items at once.</summary>
		Public Property ShowFullMenus As Boolean

		''' <summary>Whether the user may customise the bars.</summary>
		Public Property AllowCustomization As Boolean = True

		''' <summary>Whether the user may move bars.</summary>
		Public Property AllowMoveBarOnToolbar As Boolean = True

		''' <summary>Whether bars offer a quick customisation button.</summary>
		Public Property AllowQuickCustomization As Boolean = True

		''' <summary>Whether right-clicking a bar lists the bars.</summary>
		Public Property AllowShowToolbarsPopup As Boolean = True

		''' <summary>Shows the bars now instead of waiting for EndInit.</summary>
		Public Sub ForceInitialize()
			Me.LayoutBars()
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
			Me._initializing = True
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
			Me._initializing = False
			Me.LayoutBars()
		End Sub

		''' <summary>
		''' Puts each bar's tool strip into its dock control: the standalone one the bar names, or the
		''' dock control on the bar's side of the form (made when there is none).
		''' </summary>
		Friend Sub LayoutBars()
			If Me._initializing Then Return
			For Each bar As Bar In Me.Bars
				Dim dock As BarDockControl = Me.FindDock(bar)
				If dock Is Nothing Then Continue For
				Dim strip As ToolStrip = bar.GetStrip(Me)
				If strip.Parent IsNot dock Then
					Select Case dock.Dock
						Case DockStyle.Left, DockStyle.Right
							strip.Dock = DockStyle.Left
							strip.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
						Case Else
							strip.Dock = DockStyle.Top
					End Select
					dock.Controls.Add(strip)
					strip.BringToFront()
				End If
			Next
		End Sub

		Private Function FindDock(bar As Bar) As BarDockControl
			If bar.DockStyle = BarDockStyle.Standalone Then Return bar.StandaloneBarDockControl
			Dim side As DockStyle
			Select Case bar.DockStyle
				Case BarDockStyle.Left
					side = DockStyle.Left
				Case BarDockStyle.Right
					side = DockStyle.Right
				Case BarDockStyle.Bottom
					side = DockStyle.Bottom
				Case Else
					side = DockStyle.Top
			End Select
			For Each dock As BarDockControl In Me.DockControls
				If Not TypeOf dock Is StandaloneBarDockControl AndAlso dock.Dock = side Then Return dock
			Next
			If Me._form Is Nothing Then Return Nothing
			Dim made As New BarDockControl()
			made.Dock = side
			Me.DockControls.Add(made)
			Me._form.Controls.Add(made)
			Return made
		End Function

	End Class

	''' <summary>
	''' The bars of a bar manager.
	''' </summary>
	Public Class BarCollection
		Inherits System.Collections.ObjectModel.Collection(Of Bar)

		Private ReadOnly _manager As BarManager

		Friend Sub New(manager As BarManager)
			Me._manager = manager
		End Sub

		''' <summary>Adds bars.</summary>
		Public Sub AddRange(bars As Bar())
			For Each bar As Bar In bars
				Me.Add(bar)
			Next
		End Sub

		''' <summary>The bar with this name, or Nothing.</summary>
		Default Public Overloads ReadOnly Property Item(barName As String) As Bar
			Get
				Return Me.FirstOrDefault(Function(b) b.BarName = barName)
			End Get
		End Property

		Protected Overrides Sub InsertItem(index As Integer, bar As Bar)
			MyBase.InsertItem(index, bar)
			bar.Manager = Me._manager
			Me._manager.LayoutBars()
		End Sub

	End Class

	''' <summary>
	''' All items of a bar manager or ribbon.
	''' </summary>
	Public Class BarItems
		Inherits System.Collections.ObjectModel.Collection(Of BarItem)

		''' <summary>Adds items.</summary>
		Public Sub AddRange(items As BarItem())
			For Each item As BarItem In items
				Me.Add(item)
			Next
		End Sub

		''' <summary>The item with this name, or Nothing.</summary>
		Default Public Overloads ReadOnly Property Item(name As String) As BarItem
			Get
				Return Me.FirstOrDefault(Function(i) i.Name = name)
			End Get
		End Property

	End Class

	''' <summary>
	''' A named group of items in a bar manager.
	''' </summary>
	Public Class BarManagerCategory

		Public Sub New(name As String, guid As Guid)
			Me.Name = name
			Me.Guid = guid
		End Sub

		''' <summary>The category's name.</summary>
		Public Property Name As String

		''' <summary>The category's id, named by the items' CategoryGuid.</summary>
		Public Property Guid As Guid

	End Class

	''' <summary>
	''' The categories of a bar manager.
	''' </summary>
	Public Class BarManagerCategoryCollection
		Inherits System.Collections.ObjectModel.Collection(Of BarManagerCategory)

		''' <summary>Adds categories.</summary>
		Public Sub AddRange(categories As BarManagerCategory())
			For Each category As BarManagerCategory In categories
				Me.Add(category)
			Next
		End Sub

	End Class

	''' <summary>
	''' Settings shared by the bars of a manager. Windows Forms draws tool bars its own way, so the
	''' stand-in keeps the values.
	''' </summary>
	Public Class BarAndDockingController
		Inherits Component
		Implements ISupportInitialize

		Public Sub New()
		End Sub

		Public Sub New(container As IContainer)
			Me.New()
			If container IsNot Nothing Then container.Add(Me)
		End Sub

		''' <summary>The bar settings.</summary>
		Public ReadOnly Property PropertiesBar As New BarManagerProperties()

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

	End Class

	''' <summary>
	''' Bar settings of a <see cref="BarAndDockingController"/>.
	''' </summary>
	Public Class BarManagerProperties

		''' <summary>Whether items light up under the mouse.</summary>
		Public Property AllowLinkLighting As Boolean = True

		''' <summary>The size of small glyphs.</summary>
		Public Property DefaultGlyphSize As Size = New Size(16, 16)

		''' <summary>The size of large glyphs.</summary>
		Public Property DefaultLargeGlyphSize As Size = New Size(32, 32)

		''' <summary>Whether glyphs grow with the screen's scale.</summary>
		Public Property ScaleIcons As Boolean = True

	End Class

#End Region

#Region "Bars and dock controls"

	''' <summary>
	''' A tool bar of a bar manager, shown as a ToolStrip.
	''' </summary>
	Public Class Bar
		Implements BarLinksHolder

		Private _strip As ToolStrip
		Private _linkStrip As LinkStrip
		Private _text As String = String.Empty
		Private _visible As Boolean = True

		Public Sub New()
			Me.ItemLinks = New BarItemLinkCollection(Me)
			Me.LinksPersistInfo = New LinksInfo(Me.ItemLinks)
		End Sub

		Public Sub New(manager As BarManager)
			Me.New()
			If manager IsNot Nothing Then manager.Bars.Add(Me)
		End Sub

		''' <summary>The manager the bar belongs to.</summary>
		Public Property Manager As BarManager

		''' <summary>The bar's name.</summary>
		Public Property BarName As String = String.Empty

		''' <summary>The bar's title.</summary>
		Public Property Text As String
			Get
				Return Me._text
			End Get
			Set(value As String)
				Me._text = If(value, String.Empty)
				If Me._strip IsNot Nothing Then Me._strip.Text = Me._text
			End Set
		End Property

		''' <summary>Whether the bar shows.</summary>
		Public Property Visible As Boolean
			Get
				Return Me._visible
			End Get
			Set(value As Boolean)
				Me._visible = value
				If Me._strip IsNot Nothing Then Me._strip.Visible = value
			End Set
		End Property

		''' <summary>The bar's column in its dock row.</summary>
		Public Property DockCol As Integer

		''' <summary>The bar's row in its dock control.</summary>
		Public Property DockRow As Integer

		''' <summary>Where the bar docks.</summary>
		Public Property DockStyle As BarDockStyle = BarDockStyle.Top

		''' <summary>Where the bar sits when it floats.</summary>
		Public Property FloatLocation As Point

		''' <summary>The bar's size when it floats.</summary>
		Public Property FloatSize As Size

		''' <summary>The panel the bar shows in when it docks standalone.</summary>
		Public Property StandaloneBarDockControl As StandaloneBarDockControl

		''' <summary>Settings of the bar.</summary>
		Public ReadOnly Property OptionsBar As New BarOptions()

		''' <summary>The bar's items, in order.</summary>
		Public ReadOnly Property ItemLinks As BarItemLinkCollection Implements BarLinksHolder.ItemLinks

		''' <summary>The bar's items as the designer lists them.</summary>
		Public ReadOnly Property LinksPersistInfo As LinksInfo Implements BarLinksHolder.LinksPersistInfo

		''' <summary>Adds an item to the bar.</summary>
		Public Function AddItem(item As BarItem) As BarItemLink Implements BarLinksHolder.AddItem
			Return Me.ItemLinks.Add(item)
		End Function

		''' <summary>
		''' The tool strip that shows the bar, made on first use.
		''' </summary>
		Friend Function GetStrip(host As IBarViewHost) As ToolStrip
			If Me._strip Is Nothing Then
				Me._strip = New ToolStrip()
				Me._strip.GripStyle = ToolStripGripStyle.Hidden
				Me._strip.ShowItemToolTips = True
				Me._strip.Text = Me._text
				Me._strip.Visible = Me._visible
				If Me.OptionsBar.UseWholeRow Then Me._strip.Stretch = True
				Me._linkStrip = New LinkStrip(Me._strip.Items, Me.ItemLinks, False, host)
			End If
			Return Me._strip
		End Function

	End Class

	''' <summary>
	''' Settings of a <see cref="Bar"/>.
	''' </summary>
	Public Class BarOptions

		''' <summary>Whether the bar offers a quick customisation button.</summary>
		Public Property AllowQuickCustomization As Boolean = True

		''' <summary>Whether the bar draws a drag handle.</summary>
		Public Property DrawDragBorder As Boolean = True

		''' <summary>Whether the bar takes its whole dock row.</summary>
		Public Property UseWholeRow As Boolean

	End Class

	''' <summary>
	''' A panel on a side of the form where docked bars show. It grows to fit its bars.
	''' </summary>
	Public Class BarDockControl
		Inherits Panel

		Public Sub New()
			Me.AutoSize = True
			Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
			Me.CausesValidation = False
		End Sub

	End Class

	''' <summary>
	''' A panel placed anywhere on the form that shows one bar.
	''' </summary>
	Public Class StandaloneBarDockControl
		Inherits BarDockControl

		Public Sub New()
		End Sub

	End Class

	''' <summary>
	''' The dock controls of a bar manager.
	''' </summary>
	Public Class BarDockControlCollection
		Inherits System.Collections.ObjectModel.Collection(Of BarDockControl)

		Private ReadOnly _manager As BarManager

		Friend Sub New(manager As BarManager)
			Me._manager = manager
		End Sub

		Protected Overrides Sub InsertItem(index As Integer, dock As BarDockControl)
			MyBase.InsertItem(index, dock)
			Me._manager.LayoutBars()
		End Sub

	End Class

#End Region

#Region "Popup menus"

	''' <summary>
	''' The fonts of a popup menu's items in each state.
	''' </summary>
	Public Class AppearancesMenu

		''' <summary>Items at rest.</summary>
		Public ReadOnly Property Normal As New AppearanceObject()

		''' <summary>Items under the mouse.</summary>
		Public ReadOnly Property Hovered As New AppearanceObject()

		''' <summary>Items being clicked.</summary>
		Public ReadOnly Property Pressed As New AppearanceObject()

		''' <summary>Items that cannot be clicked.</summary>
		Public ReadOnly Property Disabled As New AppearanceObject()

	End Class

	''' <summary>
	''' The look of a popup menu.
	''' </summary>
	Public Class MenuAppearance

		''' <summary>The look of the menu's items.</summary>
		Public ReadOnly Property AppearanceMenu As New AppearancesMenu()

	End Class

	''' <summary>
	''' A context menu of bar items, shown as a ContextMenuStrip by <see cref="ShowPopup"/> or as the
	''' drop-down of a bar button. <see cref="BeforePopup"/> is raised before it shows.
	''' </summary>
	Public Class PopupMenu
		Inherits Component
		Implements ISupportInitialize, BarLinksHolder, IBarViewHost

		Private _menu As ContextMenuStrip
		Private _linkStrip As LinkStrip

		Public Sub New()
			Me.ItemLinks = New BarItemLinkCollection(Me)
			Me.LinksPersistInfo = New LinksInfo(Me.ItemLinks)
		End Sub

		Public Sub New(container As IContainer)
			Me.New()
			If container IsNot Nothing Then container.Add(Me)
		End Sub

		''' <summary>Raised before the menu shows; setting Cancel keeps it closed.</summary>
		Public Event BeforePopup As CancelEventHandler

		''' <summary>Raised when the menu has closed.</summary>
		Public Event CloseUp As EventHandler

		''' <summary>The menu's name.</summary>
		Public Property Name As String = String.Empty

		''' <summary>The bar manager the menu belongs to.</summary>
		Public Property Manager As BarManager

		''' <summary>The ribbon the menu belongs to.</summary>
		Public Property Ribbon As DevExpress.XtraBars.Ribbon.RibbonControl

		''' <summary>The look of the menu.</summary>
		Public ReadOnly Property MenuAppearance As New MenuAppearance()

		''' <summary>The menu's items, in order.</summary>
		Public ReadOnly Property ItemLinks As BarItemLinkCollection Implements BarLinksHolder.ItemLinks

		''' <summary>The menu's items as the designer lists them.</summary>
		Public ReadOnly Property LinksPersistInfo As LinksInfo Implements BarLinksHolder.LinksPersistInfo

		''' <summary>Adds an item to the menu.</summary>
		Public Function AddItem(item As BarItem) As BarItemLink Implements BarLinksHolder.AddItem
			Return Me.ItemLinks.Add(item)
		End Function

		''' <summary>Adds items to the menu.</summary>
		Public Sub AddItems(items As BarItem())
			For Each item As BarItem In items
				Me.ItemLinks.Add(item)
			Next
		End Sub

		''' <summary>True while the menu is open.</summary>
		Public ReadOnly Property Visible As Boolean
			Get
				Return Me._menu IsNot Nothing AndAlso Me._menu.Visible
			End Get
		End Property

		Private ReadOnly Property ToolTipController As ToolTipController Implements IBarViewHost.ToolTipController
			Get
				If Me.Manager IsNot Nothing Then Return Me.Manager.ToolTipController
				If Me.Ribbon IsNot Nothing Then Return Me.Ribbon.ToolTipController
				Return Nothing
			End Get
		End Property

		''' <summary>
		''' Raises <see cref="BeforePopup"/>; returns False when a handler cancelled the menu.
		''' </summary>
		Friend Function RaiseBeforePopup() As Boolean
			Dim args As New CancelEventArgs()
			RaiseEvent BeforePopup(Me, args)
			Return Not args.Cancel
		End Function

		''' <summary>Shows the menu at a point on the screen.</summary>
		Public Sub ShowPopup(screenPoint As Point)
			If Not Me.RaiseBeforePopup() Then Return
			Dim menu As ContextMenuStrip = Me.GetMenu()
			Me._linkStrip.Rebuild()
			menu.Show(screenPoint)
		End Sub

		''' <summary>Shows the menu at a point on the screen.</summary>
		Public Sub ShowPopup(manager As BarManager, screenPoint As Point)
			If manager IsNot Nothing Then Me.Manager = manager
			Me.ShowPopup(screenPoint)
		End Sub

		''' <summary>Closes the menu.</summary>
		Public Sub HidePopup()
			If Me._menu IsNot Nothing Then Me._menu.Close()
		End Sub

		Private Function GetMenu() As ContextMenuStrip
			If Me._menu Is Nothing Then
				Me._menu = New ContextMenuStrip()
				Me._menu.ShowItemToolTips = True
				Dim font As Font = Me.MenuAppearance.AppearanceMenu.Normal.Font
				If font IsNot Nothing Then Me._menu.Font = font
				AddHandler Me._menu.Closed, Sub(s, e) RaiseEvent CloseUp(Me, EventArgs.Empty)
				Me._linkStrip = New LinkStrip(Me._menu.Items, Me.ItemLinks, True, Me)
			End If
			Return Me._menu
		End Function

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

		Protected Overrides Sub Dispose(disposing As Boolean)
			If disposing AndAlso Me._menu IsNot Nothing Then
				Me._linkStrip.Dispose()
				Me._menu.Dispose()
				Me._menu = Nothing
			End If
			MyBase.Dispose(disposing)
		End Sub

	End Class

#End Region

End Namespace
