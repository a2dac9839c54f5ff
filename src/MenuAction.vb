Imports System.ComponentModel
Imports DevExpress.XtraBars

''' <summary>
''' One action behind a set of menu items built at run time (for example one item per value of a
''' list): enumerating it gives the items, and a click on any of them raises <see cref="Click"/>
''' with the clicked item as sender. The builders that fill a menu add each item with
''' <see cref="Add"/> and empty the action with <see cref="Clear"/> before they rebuild.
''' </summary>
Friend Class MenuAction
	Implements IEnumerable(Of Component)

	''' <summary>How an item built for the action behaves.</summary>
	<Flags>
	Public Enum ActionFlags
		''' <summary>The plain item: a click runs the action.</summary>
		a = 0
	End Enum

	Private ReadOnly _items As New List(Of Component)

	''' <summary>Raised when one of the items is clicked; the sender is the item.</summary>
	Public Event Click As EventHandler

	''' <summary>Adds a menu item (a tool strip item or a bar item) to the action.</summary>
	Public Sub Add(ByVal item As Component)
		If item Is Nothing OrElse Me._items.Contains(item) Then Return
		Me._items.Add(item)
		If TypeOf item Is ToolStripItem Then
			AddHandler DirectCast(item, ToolStripItem).Click, AddressOf Me.OnItemClick
		ElseIf TypeOf item Is BarItem Then
			AddHandler DirectCast(item, BarItem).ItemClick, AddressOf Me.OnItemClick
		End If
	End Sub

	''' <summary>Removes every item from the action.</summary>
	Public Sub Clear()
		For Each item As Component In Me._items
			If TypeOf item Is ToolStripItem Then
				RemoveHandler DirectCast(item, ToolStripItem).Click, AddressOf Me.OnItemClick
			ElseIf TypeOf item Is BarItem Then
				RemoveHandler DirectCast(item, BarItem).ItemClick, AddressOf Me.OnItemClick
			End If
		Next
		Me._items.Clear()
	End Sub

	Private Sub OnItemClick(ByVal sender As Object, ByVal e As EventArgs)
		RaiseEvent Click(sender, e)
	End Sub

	Public Function GetEnumerator() As IEnumerator(Of Component) Implements IEnumerable(Of Component).GetEnumerator
		Return Me._items.GetEnumerator()
	End Function

	Private Function GetEnumeratorCore() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me._items.GetEnumerator()
	End Function

End Class
