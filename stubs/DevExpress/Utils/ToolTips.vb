' Stand-in for the DevExpress library (DevExpress.Utils tool tips), written from this program's calls
' on plain Windows Forms.

Namespace DevExpress.Utils

	''' <summary>
	''' The kind of tool tip to show.
	''' </summary>
	Public Enum ToolTipType
		[Default] = 0
		Standard = 1
		SuperTip = 2
	End Enum

	''' <summary>
	''' One part of a rich tool tip.
	''' </summary>
	Public MustInherit Class BaseToolTipItem
		Inherits Component

		''' <summary>The part's text as plain words, for the plain tool tip.</summary>
		Friend MustOverride Function GetPlainText() As String

	End Class

	''' <summary>
	''' A line of text in a rich tool tip.
	''' </summary>
	Public Class ToolTipItem
		Inherits BaseToolTipItem

		Public Sub New()
		End Sub

		''' <summary>The text.</summary>
		Public Property Text As String = String.Empty

		''' <summary>How far the text is moved to the right, in pixels.</summary>
		Public Property LeftIndent As Integer

		Friend Overrides Function GetPlainText() As String
			Return If(Me.Text, String.Empty)
		End Function

	End Class

	''' <summary>
	''' The heading line of a rich tool tip.
	''' </summary>
	Public Class ToolTipTitleItem
		Inherits ToolTipItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>
	''' A dividing line in a rich tool tip.
	''' </summary>
	Public Class ToolTipSeparatorItem
		Inherits BaseToolTipItem

		Public Sub New()
		End Sub

		Friend Overrides Function GetPlainText() As String
			Return "----"
		End Function

	End Class

	''' <summary>
	''' The parts of a rich tool tip, in order.
	''' </summary>
	Public Class ToolTipItemCollection
		Inherits System.Collections.ObjectModel.Collection(Of BaseToolTipItem)

		''' <summary>Adds a line of text.</summary>
		Public Overloads Function Add(text As String) As ToolTipItem
			Dim item As New ToolTipItem()
			item.Text = text
			Me.Add(item)
			Return item
		End Function

		''' <summary>Adds a heading line.</summary>
		Public Function AddTitle(text As String) As ToolTipTitleItem
			Dim item As New ToolTipTitleItem()
			item.Text = text
			Me.Add(item)
			Return item
		End Function

		''' <summary>Adds a dividing line.</summary>
		Public Function AddSeparator() As ToolTipSeparatorItem
			Dim item As New ToolTipSeparatorItem()
			Me.Add(item)
			Return item
		End Function

	End Class

	''' <summary>
	''' A tool tip made of several parts: a heading, lines of text and dividers. Windows Forms
	''' shows it as plain text, one part per line.
	''' </summary>
	Public Class SuperToolTip

		Public Sub New()
		End Sub

		''' <summary>The parts of the tool tip.</summary>
		Public ReadOnly Property Items As New ToolTipItemCollection()

		''' <summary>The drawing style.</summary>
		Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel()

		''' <summary>True when the tool tip has no parts.</summary>
		Public ReadOnly Property IsEmpty As Boolean
			Get
				Return Me.Items.Count = 0
			End Get
		End Property

		''' <summary>
		''' The whole tool tip as plain text, one part per line.
		''' </summary>
		Friend Function GetPlainText() As String
			Return String.Join(Environment.NewLine, Me.Items.Select(Function(i) i.GetPlainText()))
		End Function

	End Class

	''' <summary>
	''' What a tool tip is about to show, handed to <see cref="ToolTipController.BeforeShow"/>;
	''' handlers may change the tool tip.
	''' </summary>
	Public Class ToolTipControllerShowEventArgs
		Inherits EventArgs

		Public Sub New(selectedObject As Object, superTip As SuperToolTip)
			Me.SelectedObject = selectedObject
			Me.SuperTip = superTip
		End Sub

		''' <summary>The thing under the mouse (for bars and the ribbon, a bar item link).</summary>
		Public ReadOnly Property SelectedObject As Object

		''' <summary>The rich tool tip to show.</summary>
		Public Property SuperTip As SuperToolTip

		''' <summary>The kind of tool tip.</summary>
		Public Property ToolTipType As ToolTipType = ToolTipType.Default

		''' <summary>Plain tool tip text, used when there is no rich tool tip.</summary>
		Public Property ToolTip As String = String.Empty

	End Class

	''' <summary>
	''' Handles <see cref="ToolTipController.BeforeShow"/>.
	''' </summary>
	Public Delegate Sub ToolTipControllerBeforeShowEventHandler(sender As Object, e As ToolTipControllerShowEventArgs)

	''' <summary>
	''' Lets the form change a tool tip just before it shows. The ribbon and bar stand-ins that are
	''' given this controller raise <see cref="BeforeShow"/> when the mouse comes to one of their
	''' items.
	''' </summary>
	Public Class ToolTipController
		Inherits Component

		Public Sub New()
		End Sub

		Public Sub New(container As IContainer)
			Me.New()
			If container IsNot Nothing Then container.Add(Me)
		End Sub

		''' <summary>Raised just before a tool tip shows.</summary>
		Public Event BeforeShow As ToolTipControllerBeforeShowEventHandler

		''' <summary>
		''' Raises <see cref="BeforeShow"/> and returns the text the tool tip should show.
		''' </summary>
		Friend Function PrepareText(selectedObject As Object, superTip As SuperToolTip, plainText As String) As String
			Dim args As New ToolTipControllerShowEventArgs(selectedObject, If(superTip, New SuperToolTip()))
			args.ToolTip = plainText
			RaiseEvent BeforeShow(Me, args)
			If args.SuperTip IsNot Nothing AndAlso Not args.SuperTip.IsEmpty Then
				Return args.SuperTip.GetPlainText()
			End If
			Return args.ToolTip
		End Function

	End Class

End Namespace
