''' <summary>
''' Where a window was and how large, kept in the shared store so that it opens there again. Until
''' a placement is stored its Location is (NotStored, NotStored).
''' </summary>
Friend Class FormPlacement
	Inherits SettingsBase2

	''' <summary>The X and Y of the Location of a placement never stored.</summary>
	Public Const NotStored As Integer = -999999

	Private ReadOnly _key As String

	''' <summary>Makes the placement kept under the given store key.</summary>
	Public Sub New(ByVal key As String)
		Me._key = key
	End Sub

	''' <summary>The top-left corner of the window in its normal state.</summary>
	Public Property Location As Point
		Get
			Return Me.ReadValue(Of Point)(Me._key & ".Location", New Point(NotStored, NotStored))
		End Get
		Set(ByVal value As Point)
			Me.WriteValue(Of Point)(Me._key & ".Location", value)
		End Set
	End Property

	''' <summary>The size of the window in its normal state; empty until stored.</summary>
	Public Property Size As Size
		Get
			Return Me.ReadValue(Of Size)(Me._key & ".Size", Size.Empty)
		End Get
		Set(ByVal value As Size)
			Me.WriteValue(Of Size)(Me._key & ".Size", value)
		End Set
	End Property

	''' <summary>Whether the window was normal, maximized or minimized.</summary>
	Public Property WindowState As FormWindowState
		Get
			Return Me.ReadValue(Of FormWindowState)(Me._key & ".WindowState", FormWindowState.Normal)
		End Get
		Set(ByVal value As FormWindowState)
			Me.WriteValue(Of FormWindowState)(Me._key & ".WindowState", value)
		End Set
	End Property

End Class

''' <summary>
''' The stored placements of the windows that remember theirs. Reached as
''' AppContext.Settings.FormPositions, AppContext.Settings.Placements and AppContext.Settings.aa.
''' </summary>
Friend Class FormPlacementSet

	Private ReadOnly _frmMain As New FormPlacement("FormPositions.frmMain")
	Private ReadOnly _frmAddMultipleTasks As New FormPlacement("FormPositions.frmAddMultipleTasks")
	Private ReadOnly _frmManageListCommon As New FormPlacement("FormPositions.frmManageListCommon")

	''' <summary>The main window.</summary>
	Public ReadOnly Property frmMain As FormPlacement
		Get
			Return Me._frmMain
		End Get
	End Property

	''' <summary>The window that adds several tasks at once.</summary>
	Public ReadOnly Property frmAddMultipleTasks As FormPlacement
		Get
			Return Me._frmAddMultipleTasks
		End Get
	End Property

	''' <summary>The window that manages a list of tags (types, contexts and the like).</summary>
	Public ReadOnly Property frmManageListCommon As FormPlacement
		Get
			Return Me._frmManageListCommon
		End Get
	End Property

End Class
