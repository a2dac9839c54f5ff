''' <summary>
''' The base of the main window: a ribbon form that knows whether it is still loading, closing or
''' being disposed. The window's own menus and handlers are in MainForm.
''' </summary>
Friend Class FormBase
	Inherits DevExpress.XtraBars.Ribbon.RibbonForm

	Private _loaded As Boolean
	Private _closing As Boolean

	''' <summary>True from construction until the Load handlers have run.</summary>
	Public ReadOnly Property IsLoading As Boolean
		Get
			Return Not Me._loaded
		End Get
	End Property

	''' <summary>True once a close has been accepted (no FormClosing handler cancelled it).</summary>
	Public ReadOnly Property IsClosing As Boolean
		Get
			Return Me._closing
		End Get
	End Property

	''' <summary>True while the form is being disposed and after.</summary>
	Public ReadOnly Property IsDisposingOrDisposed As Boolean
		Get
			Return Me.Disposing OrElse Me.IsDisposed
		End Get
	End Property

	Protected Overrides Sub OnLoad(ByVal e As EventArgs)
		MyBase.OnLoad(e)
		Me._loaded = True
	End Sub

	Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
		MyBase.OnFormClosing(e)
		Me._closing = Not e.Cancel
	End Sub

End Class
