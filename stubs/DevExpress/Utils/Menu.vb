' Stand-in for the DevExpress library (DevExpress.Utils.Menu), written from this program's calls on
' plain Windows Forms.

Namespace DevExpress.Utils.Menu

	''' <summary>
	''' A command in a context menu.
	''' </summary>
	Public Class DXMenuItem

		Public Sub New()
		End Sub

		Public Sub New(caption As String, click As EventHandler)
			Me.Caption = caption
			If click IsNot Nothing Then AddHandler Me.Click, click
		End Sub

		''' <summary>The text shown.</summary>
		Public Property Caption As String = String.Empty

		''' <summary>Whether the command can be chosen.</summary>
		Public Property Enabled As Boolean = True

		''' <summary>Whether a dividing line comes before the command.</summary>
		Public Property BeginGroup As Boolean

		''' <summary>Raised when the user chooses the command.</summary>
		Public Event Click As EventHandler

		''' <summary>Chooses the command as if the user had.</summary>
		Public Sub PerformClick()
			RaiseEvent Click(Me, EventArgs.Empty)
		End Sub

		''' <summary>
		''' Makes the Windows Forms menu item that shows this command.
		''' </summary>
		Friend Overridable Function CreateToolStripItem() As ToolStripItem
			Dim view As New ToolStripMenuItem(Me.Caption)
			view.Enabled = Me.Enabled
			AddHandler view.Click, Sub(s, e) Me.PerformClick()
			Return view
		End Function

	End Class

	''' <summary>
	''' The commands of a menu.
	''' </summary>
	Public Class DXMenuItemCollection
		Inherits System.Collections.ObjectModel.Collection(Of DXMenuItem)
	End Class

	''' <summary>
	''' A menu entry that opens further commands.
	''' </summary>
	Public Class DXSubMenuItem
		Inherits DXMenuItem

		Public Sub New()
		End Sub

		Public Sub New(caption As String)
			Me.Caption = caption
		End Sub

		''' <summary>The commands inside.</summary>
		Public ReadOnly Property Items As New DXMenuItemCollection()

		Friend Overrides Function CreateToolStripItem() As ToolStripItem
			Dim view As New ToolStripMenuItem(Me.Caption)
			view.Enabled = Me.Enabled
			For Each child As DXMenuItem In Me.Items
				If child.BeginGroup AndAlso view.DropDownItems.Count > 0 Then view.DropDownItems.Add(New ToolStripSeparator())
				view.DropDownItems.Add(child.CreateToolStripItem())
			Next
			Return view
		End Function

		''' <summary>
		''' Makes a Windows Forms context menu with the commands inside, or Nothing when there are
		''' none.
		''' </summary>
		Friend Function CreateContextMenu() As ContextMenuStrip
			If Me.Items.Count = 0 Then Return Nothing
			Dim menu As New ContextMenuStrip()
			For Each child As DXMenuItem In Me.Items
				If child.BeginGroup AndAlso menu.Items.Count > 0 Then menu.Items.Add(New ToolStripSeparator())
				menu.Items.Add(child.CreateToolStripItem())
			Next
			Return menu
		End Function

	End Class

	''' <summary>
	''' A context menu.
	''' </summary>
	Public Class DXPopupMenu
		Inherits DXSubMenuItem

		Public Sub New()
		End Sub

	End Class

End Namespace
