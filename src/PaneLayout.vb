''' <summary>
''' The sizes of the main window's panes, stored as the user drags their splitters. Reached as
''' AppContext.Settings.q.
''' </summary>
Friend Class PaneLayout

	Private ReadOnly _treePane As New PaneSize("Layout.TreePane")
	Private ReadOnly _calendarPane As New PaneSize("Layout.CalendarPane")
	Private ReadOnly _bottomPane As New PaneSize("Layout.BottomPane")
	Private ReadOnly _attachmentsPane As New AttachmentPaneSize("Layout.AttachmentsPane")

	''' <summary>The tree pane on the left; its Width is kept.</summary>
	Public ReadOnly Property ar As PaneSize
		Get
			Return Me._treePane
		End Get
	End Property

	''' <summary>The calendar navigator; its Height is kept.</summary>
	Public ReadOnly Property au As PaneSize
		Get
			Return Me._calendarPane
		End Get
	End Property

	''' <summary>The pane below the task view; its Height is kept.</summary>
	Public ReadOnly Property av As PaneSize
		Get
			Return Me._bottomPane
		End Get
	End Property

	''' <summary>The attachments pane beside the notes; its Width and when it shows are kept.</summary>
	Public ReadOnly Property ax As AttachmentPaneSize
		Get
			Return Me._attachmentsPane
		End Get
	End Property

End Class

''' <summary>
''' The stored width and height of a pane, in pixels; 0 until stored.
''' </summary>
Friend Class PaneSize
	Inherits SettingsBase2

	Private ReadOnly _key As String

	''' <summary>Makes the size kept under the given store key.</summary>
	Public Sub New(ByVal key As String)
		Me._key = key
	End Sub

	''' <summary>The store key of this pane.</summary>
	Protected ReadOnly Property Key As String
		Get
			Return Me._key
		End Get
	End Property

	Public Property Width As Integer
		Get
			Return Me.ReadValue(Of Integer)(Me._key & ".Width", 0)
		End Get
		Set(ByVal value As Integer)
			Me.WriteValue(Of Integer)(Me._key & ".Width", value)
		End Set
	End Property

	Public Property Height As Integer
		Get
			Return Me.ReadValue(Of Integer)(Me._key & ".Height", 0)
		End Get
		Set(ByVal value As Integer)
			Me.WriteValue(Of Integer)(Me._key & ".Height", value)
		End Set
	End Property

End Class

''' <summary>
''' The attachments pane: its size and when the main window shows it.
''' </summary>
Friend Class AttachmentPaneSize
	Inherits PaneSize

	Public Sub New(ByVal key As String)
		MyBase.New(key)
	End Sub

	''' <summary>When the pane shows; never stored means always.</summary>
	Public Property Visible As Tellenia.eMain_AttachmentsPanel_Visible
		Get
			Return Me.ReadValue(Of Tellenia.eMain_AttachmentsPanel_Visible)(Me.Key & ".Visible", Nothing)
		End Get
		Set(ByVal value As Tellenia.eMain_AttachmentsPanel_Visible)
			Me.WriteValue(Of Tellenia.eMain_AttachmentsPanel_Visible)(Me.Key & ".Visible", value)
		End Set
	End Property

End Class
