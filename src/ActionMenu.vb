Imports DevExpress.XtraBars

''' <summary>
''' The actions of one menu of the main window, one entry per value of an action enum
''' (<c>New ActionMenu(GetType(eFileMenuAction))</c>, then <c>menu(eFileMenuAction.Exit)</c>).
''' Each entry is itself an ActionMenu: the bar items, buttons and menu items registered on it
''' (RegisterControl, AddVisibleBinding or ynx, which do the same) all run the entry's handlers
''' when clicked (Execute and agri, both raised with the clicked item), and follow the entry's
''' Enabled, Visible and Checked state and its image (ImageKey). A registered sub-menu or drop-down
''' raises d just before it opens, so its handler can fill it.
''' </summary>
Friend Class ActionMenu

	Private ReadOnly _entries As Dictionary(Of Long, ActionMenu)
	Private ReadOnly _controls As New List(Of Object)
	Private ReadOnly _images As New Dictionary(Of String, List(Of Image))(StringComparer.OrdinalIgnoreCase)
	Private _enabled As Boolean? = Nothing
	Private _visible As Boolean? = Nothing
	Private _checked As Boolean? = Nothing
	Private _imageKey As String
	Private _syncImageCaption As Boolean
	Private _applying As Boolean

	''' <summary>Makes one entry for each value of the enum type.</summary>
	Public Sub New(ByVal actionType As Type)
		ArgumentGuard.c(actionType, "actionType")
		Me._entries = New Dictionary(Of Long, ActionMenu)()
		For Each value As Object In [Enum].GetValues(actionType)
			Dim key As Long = Convert.ToInt64(value)
			If Not Me._entries.ContainsKey(key) Then Me._entries.Add(key, New ActionMenu())
		Next
	End Sub

	''' <summary>Makes one entry.</summary>
	Private Sub New()
	End Sub

#Region "Events"

	''' <summary>Raised when a registered item is clicked; the sender is the clicked item.</summary>
	Public Event Execute As ItemClickEventHandler

	''' <summary>Raised with <see cref="Execute"/>, for the handlers of the task menu.</summary>
	Public Event agri As ItemClickEventHandler

	''' <summary>Raised just before a registered sub-menu or drop-down opens.</summary>
	Public Event d As EventHandler

#End Region

#Region "Entries"

	''' <summary>The entry of one action.</summary>
	Default Public ReadOnly Property Item(ByVal action As [Enum]) As ActionMenu
		Get
			If Me._entries Is Nothing Then Throw New InvalidOperationException()
			Return Me._entries(Convert.ToInt64(action))
		End Get
	End Property

#End Region

#Region "State"

	''' <summary>Whether the registered items can be clicked.</summary>
	Public Property Enabled As Boolean
		Get
			Return Not Me._enabled.HasValue OrElse Me._enabled.Value
		End Get
		Set(ByVal value As Boolean)
			Me._enabled = value
			For Each control As Object In Me._controls
				Me.ApplyEnabled(control)
			Next
		End Set
	End Property

	''' <summary>Whether the registered items show.</summary>
	Public Property Visible As Boolean
		Get
			Return Not Me._visible.HasValue OrElse Me._visible.Value
		End Get
		Set(ByVal value As Boolean)
			Me._visible = value
			For Each control As Object In Me._controls
				Me.ApplyVisible(control)
			Next
		End Set
	End Property

	''' <summary>
	''' Whether the registered items show checked. Checking an entry of an
	''' <see cref="ActionGroup"/> unchecks the other entries of the group.
	''' </summary>
	Public Property Checked As Boolean
		Get
			Return Me._checked.HasValue AndAlso Me._checked.Value
		End Get
		Set(ByVal value As Boolean)
			Me.SetChecked(value)
		End Set
	End Property

	''' <summary>Whether a click checks the entry (in a group) or flips it (alone).</summary>
	Public Property CheckOnClick As Boolean

	''' <summary>
	''' When True the entry keeps no checked state of its own: Checked is not passed on to the
	''' registered items and a click changes no other item, so each item shows its own check
	''' (as the items of one value list do).
	''' </summary>
	Public Property IgnoreChecked As Boolean

	''' <summary>The group the entry belongs to, if any.</summary>
	Friend Property Group As ActionGroup

	''' <summary>Adds an image under a key; a key usually holds a large and a small image.</summary>
	Public Sub AddImage(ByVal key As String, ByVal image As Image)
		If key Is Nothing OrElse image Is Nothing Then Return
		Dim list As List(Of Image) = Nothing
		If Not Me._images.TryGetValue(key, list) Then
			list = New List(Of Image)()
			Me._images.Add(key, list)
		End If
		list.Add(image)
		If String.Equals(key, Me._imageKey, StringComparison.OrdinalIgnoreCase) Then Me.ApplyImageToAll()
	End Sub

	''' <summary>The key of the images the registered items show: the small one as glyph, the large one as large glyph.</summary>
	Public Property ImageKey As String
		Get
			Return Me._imageKey
		End Get
		Set(ByVal value As String)
			Me._imageKey = value
			Me.ApplyImageToAll()
		End Set
	End Property

	''' <summary>
	''' Checks the registered item whose tag names the id (a BarItemTag or a Guid) and unchecks
	''' the others; Nothing unchecks them all.
	''' </summary>
	Public Sub u(ByVal activeId As Guid?)
		For Each control As Object In Me._controls
			Dim id As Guid? = GetTagId(control)
			SetControlChecked(control, activeId.HasValue AndAlso id.HasValue AndAlso id.Value = activeId.Value)
		Next
	End Sub

#End Region

#Region "Registration"

	''' <summary>Registers a bar item, button or menu item on the entry.</summary>
	Public Sub RegisterControl(ByVal control As Object)
		If control Is Nothing OrElse Me._controls.Contains(control) Then Return
		Me._controls.Add(control)

		Dim barItem As BarItem = TryCast(control, BarItem)
		If barItem IsNot Nothing Then
			AddHandler barItem.ItemClick, AddressOf Me.OnItemClick
			Dim subItem As BarSubItem = TryCast(barItem, BarSubItem)
			If subItem IsNot Nothing Then AddHandler subItem.Popup, AddressOf Me.OnOpening
			Dim button As BarButtonItem = TryCast(barItem, BarButtonItem)
			If button IsNot Nothing AndAlso button.DropDownControl IsNot Nothing Then AddHandler button.DropDownControl.BeforePopup, AddressOf Me.OnOpening
		Else
			Dim toolItem As ToolStripItem = TryCast(control, ToolStripItem)
			If toolItem IsNot Nothing Then
				AddHandler toolItem.Click, AddressOf Me.OnControlClick
				Dim dropDownItem As ToolStripDropDownItem = TryCast(toolItem, ToolStripDropDownItem)
				If dropDownItem IsNot Nothing Then AddHandler dropDownItem.DropDownOpening, AddressOf Me.OnOpening
			Else
				Dim winControl As Control = TryCast(control, Control)
				If winControl IsNot Nothing Then AddHandler winControl.Click, AddressOf Me.OnControlClick
			End If
		End If

		If Me._enabled.HasValue Then Me.ApplyEnabled(control)
		If Me._visible.HasValue Then Me.ApplyVisible(control)
		If Me._checked.HasValue AndAlso Not Me.IgnoreChecked Then SetControlChecked(control, Me._checked.Value)
		If Me._imageKey IsNot Nothing Then Me.ApplyImage(control)
		If Me._syncImageCaption Then Me.SyncImageCaption()
	End Sub

	''' <summary>Takes a bar item off the entry (one leaving its menu): its clicks no longer reach the entry.</summary>
	Public Sub UnregisterControl(ByVal item As BarItem)
		If Me._controls.Remove(item) Then RemoveHandler item.ItemClick, AddressOf Me.OnItemClick
	End Sub

	''' <summary>Registers an item whose visibility, state and clicks follow the entry.</summary>
	Public Sub AddVisibleBinding(ByVal control As Object)
		Me.RegisterControl(control)
	End Sub

	''' <summary>Registers an item on the entry (the task menu's name for RegisterControl).</summary>
	Public Sub ynx(ByVal control As Object)
		Me.RegisterControl(control)
	End Sub

	''' <summary>The registered items, in order.</summary>
	Friend ReadOnly Property Controls As IList(Of Object)
		Get
			Return Me._controls.AsReadOnly()
		End Get
	End Property

	''' <summary>
	''' Gives every registered item the caption and image of the first one, and keeps doing so for
	''' items registered later.
	''' </summary>
	Friend Sub SyncImageCaption()
		Me._syncImageCaption = True
		If Me._controls.Count = 0 Then Return
		Dim caption As String = GetCaption(Me._controls(0))
		Dim image As Image = GetImage(Me._controls(0))
		For i As Integer = 1 To Me._controls.Count - 1
			SetCaption(Me._controls(i), caption)
			If image IsNot Nothing Then SetImage(Me._controls(i), image, image)
		Next
	End Sub

#End Region

#Region "Clicks"

	Private Sub OnItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.OnClicked(If(e.Item, sender), e)
	End Sub

	Private Sub OnControlClick(ByVal sender As Object, ByVal e As EventArgs)
		Me.OnClicked(sender, New ItemClickEventArgs(Nothing, Nothing))
	End Sub

	Private Sub OnOpening(ByVal sender As Object, ByVal e As EventArgs)
		RaiseEvent d(sender, EventArgs.Empty)
	End Sub

	''' <summary>Updates the checked state after a click and raises the handlers.</summary>
	Private Sub OnClicked(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me._applying Then Return
		If Not Me.IgnoreChecked Then
			If Me.CheckOnClick Then
				Me.SetChecked(If(Me.Group IsNot Nothing, True, Not Me.Checked))
			Else
				' A toggle flips itself; the other items follow it.
				Dim state As Boolean? = GetControlChecked(sender)
				If state.HasValue AndAlso IsToggle(sender) Then Me.SetChecked(state.Value)
			End If
		End If
		RaiseEvent Execute(sender, e)
		RaiseEvent agri(sender, e)
	End Sub

#End Region

#Region "Applying state"

	Private Sub SetChecked(ByVal value As Boolean)
		Me._checked = value
		If value AndAlso Me.Group IsNot Nothing Then Me.Group.UncheckOthers(Me)
		If Me.IgnoreChecked Then Return
		Me._applying = True
		Try
			For Each control As Object In Me._controls
				SetControlChecked(control, value)
			Next
		Finally
			Me._applying = False
		End Try
	End Sub

	Private Sub ApplyEnabled(ByVal control As Object)
		Dim value As Boolean = Me.Enabled
		If TypeOf control Is BarItem Then
			DirectCast(control, BarItem).Enabled = value
		ElseIf TypeOf control Is ToolStripItem Then
			DirectCast(control, ToolStripItem).Enabled = value
		ElseIf TypeOf control Is Control Then
			DirectCast(control, Control).Enabled = value
		End If
	End Sub

	Private Sub ApplyVisible(ByVal control As Object)
		Dim value As Boolean = Me.Visible
		If TypeOf control Is BarItem Then
			DirectCast(control, BarItem).Visibility = If(value, BarItemVisibility.Always, BarItemVisibility.Never)
		ElseIf TypeOf control Is ToolStripItem Then
			DirectCast(control, ToolStripItem).Visible = value
		ElseIf TypeOf control Is Control Then
			DirectCast(control, Control).Visible = value
		End If
	End Sub

	Private Sub ApplyImageToAll()
		For Each control As Object In Me._controls
			Me.ApplyImage(control)
		Next
	End Sub

	Private Sub ApplyImage(ByVal control As Object)
		Dim list As List(Of Image) = Nothing
		If Me._imageKey Is Nothing OrElse Not Me._images.TryGetValue(Me._imageKey, list) OrElse list.Count = 0 Then Return
		Dim small As Image = list(0)
		Dim large As Image = list(0)
		For Each image As Image In list
			If image.Width * image.Height < small.Width * small.Height Then small = image
			If image.Width * image.Height > large.Width * large.Height Then large = image
		Next
		SetImage(control, small, large)
	End Sub

	Private Shared Sub SetImage(ByVal control As Object, ByVal small As Image, ByVal large As Image)
		If TypeOf control Is BarItem Then
			DirectCast(control, BarItem).Glyph = small
			DirectCast(control, BarItem).LargeGlyph = large
		ElseIf TypeOf control Is ToolStripItem Then
			DirectCast(control, ToolStripItem).Image = small
		ElseIf TypeOf control Is ButtonBase Then
			DirectCast(control, ButtonBase).Image = small
		End If
	End Sub

	Private Shared Function GetImage(ByVal control As Object) As Image
		If TypeOf control Is BarItem Then Return If(DirectCast(control, BarItem).Glyph, DirectCast(control, BarItem).LargeGlyph)
		If TypeOf control Is ToolStripItem Then Return DirectCast(control, ToolStripItem).Image
		If TypeOf control Is ButtonBase Then Return DirectCast(control, ButtonBase).Image
		Return Nothing
	End Function

	Private Shared Function GetCaption(ByVal control As Object) As String
		If TypeOf control Is BarItem Then Return DirectCast(control, BarItem).Caption
		If TypeOf control Is ToolStripItem Then Return DirectCast(control, ToolStripItem).Text
		If TypeOf control Is Control Then Return DirectCast(control, Control).Text
		Return Nothing
	End Function

	Private Shared Sub SetCaption(ByVal control As Object, ByVal caption As String)
		If caption Is Nothing Then Return
		If TypeOf control Is BarItem Then
			DirectCast(control, BarItem).Caption = caption
		ElseIf TypeOf control Is ToolStripItem Then
			DirectCast(control, ToolStripItem).Text = caption
		ElseIf TypeOf control Is Control Then
			DirectCast(control, Control).Text = caption
		End If
	End Sub

	Private Shared Function IsToggle(ByVal control As Object) As Boolean
		If TypeOf control Is BarCheckItem Then Return True
		Dim button As BarButtonItem = TryCast(control, BarButtonItem)
		If button IsNot Nothing Then Return button.ButtonStyle = BarButtonStyle.Check OrElse button.ButtonStyle = BarButtonStyle.CheckDropDown
		Dim menuItem As ToolStripMenuItem = TryCast(control, ToolStripMenuItem)
		If menuItem IsNot Nothing Then Return menuItem.CheckOnClick
		Return TypeOf control Is CheckBox OrElse TypeOf control Is RadioButton
	End Function

	Private Shared Function GetControlChecked(ByVal control As Object) As Boolean?
		If TypeOf control Is BarCheckItem Then Return DirectCast(control, BarCheckItem).Checked
		If TypeOf control Is BarButtonItem Then Return DirectCast(control, BarButtonItem).Down
		If TypeOf control Is ToolStripMenuItem Then Return DirectCast(control, ToolStripMenuItem).Checked
		If TypeOf control Is CheckBox Then Return DirectCast(control, CheckBox).Checked
		If TypeOf control Is RadioButton Then Return DirectCast(control, RadioButton).Checked
		Return Nothing
	End Function

	Private Shared Sub SetControlChecked(ByVal control As Object, ByVal value As Boolean)
		If TypeOf control Is BarCheckItem Then
			DirectCast(control, BarCheckItem).Checked = value
		ElseIf TypeOf control Is BarButtonItem Then
			DirectCast(control, BarButtonItem).Down = value
		ElseIf TypeOf control Is ToolStripMenuItem Then
			DirectCast(control, ToolStripMenuItem).Checked = value
		ElseIf TypeOf control Is CheckBox Then
			DirectCast(control, CheckBox).Checked = value
		ElseIf TypeOf control Is RadioButton Then
			DirectCast(control, RadioButton).Checked = value
		End If
	End Sub

	Private Shared Function GetTagId(ByVal control As Object) As Guid?
		Dim tag As Object = Nothing
		If TypeOf control Is BarItem Then
			tag = DirectCast(control, BarItem).Tag
		ElseIf TypeOf control Is ToolStripItem Then
			tag = DirectCast(control, ToolStripItem).Tag
		ElseIf TypeOf control Is Control Then
			tag = DirectCast(control, Control).Tag
		End If
		If TypeOf tag Is BarItemTag Then Return DirectCast(tag, BarItemTag).Id
		If TypeOf tag Is Guid Then Return DirectCast(tag, Guid)
		Return Nothing
	End Function

#End Region

End Class

''' <summary>
''' Entries of action menus that act as one choice: checking one unchecks the others.
''' </summary>
Friend Class ActionGroup

	Private ReadOnly _entries As New List(Of ActionMenu)

	''' <summary>Adds the entry of an action to the group.</summary>
	Public Sub Add(ByVal menu As ActionMenu, ByVal action As [Enum])
		Dim entry As ActionMenu = menu(action)
		If Me._entries.Contains(entry) Then Return
		Me._entries.Add(entry)
		entry.Group = Me
	End Sub

	''' <summary>
	''' Adds the entry to the group and gives all its registered items the caption and image of
	''' its first item, so the same choice looks the same in every menu that offers it.
	''' </summary>
	Public Sub SyncImageCaption(ByVal menu As ActionMenu, ByVal action As [Enum])
		Me.Add(menu, action)
		menu(action).SyncImageCaption()
	End Sub

	''' <summary>Unchecks every entry of the group but the one given.</summary>
	Friend Sub UncheckOthers(ByVal checkedEntry As ActionMenu)
		For Each entry As ActionMenu In Me._entries
			If entry IsNot checkedEntry AndAlso entry.Checked Then entry.Checked = False
		Next
	End Sub

End Class
