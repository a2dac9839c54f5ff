''' <summary>
''' The base of the option and editor dialogs (options, task editor, colour picker, batch add,
''' time span): a form with an appearance that knows whether it is still loading, so change
''' handlers can ignore the values set while the dialog fills its controls.
''' </summary>
Friend Class OptionsFormBase
	Inherits DevExpress.XtraEditors.XtraForm

	''' <summary>The width of the corner, in pixels, that shows the resize cursor.</summary>
	Private Const ResizeCornerSize As Integer = 16

	Private _loaded As Boolean
	Private _showCorrectResizeCursor As Boolean

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>True from construction until the Load handlers have run.</summary>
	Public ReadOnly Property IsLoading As Boolean
		Get
			Return Not Me._loaded
		End Get
	End Property

	''' <summary>True while the form is being disposed and after.</summary>
	Public ReadOnly Property IsDisposingOrDisposed As Boolean
		Get
			Return Me.Disposing OrElse Me.IsDisposed
		End Get
	End Property

	''' <summary>
	''' When True, a sizable dialog shows the diagonal resize cursor over its bottom-right corner,
	''' where the size grip is, even though that corner is covered by the dialog's own panel.
	''' </summary>
	Public Property ShowCorrectResizeCursor As Boolean
		Get
			Return Me._showCorrectResizeCursor
		End Get
		Set(ByVal value As Boolean)
			Me._showCorrectResizeCursor = value
			If Not value Then Me.Cursor = Cursors.Default
		End Set
	End Property

	Protected Overrides Sub OnLoad(ByVal e As EventArgs)
		MyBase.OnLoad(e)
		Me._loaded = True
	End Sub

	Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
		MyBase.OnMouseMove(e)
		If Not Me._showCorrectResizeCursor Then Return
		Dim sizable As Boolean = Me.FormBorderStyle = FormBorderStyle.Sizable OrElse Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
		Dim inCorner As Boolean = e.X >= Me.ClientSize.Width - ResizeCornerSize AndAlso e.Y >= Me.ClientSize.Height - ResizeCornerSize
		Me.Cursor = If(sizable AndAlso inCorner, Cursors.SizeNWSE, Cursors.Default)
	End Sub

	''' <summary>
	''' The place, in a combo box the list's filler filled, of the value the settings column names
	''' (0 when it names none the list has).
	''' </summary>
	Protected Function GetSelectedIndex(ByVal model As FilterModel2, ByVal column As SettingsEntity.ColumnIndex) As Integer
		Dim id As Guid? = DataModels.ModelSettings.Get(model, column, False)
		Return Math.Max(0, model.GetListFiller().IndexOf(id))
	End Function

	''' <summary>
	''' The entry to choose in a combo box of the list's values: the default entry given, or else the
	''' value the settings column names.
	''' </summary>
	Protected Function GetSelectedItem(ByVal model As FilterModel2, ByVal column As SettingsEntity.ColumnIndex, ByVal defaultValue As BarItemTag) As BarItemTag
		If defaultValue IsNot Nothing Then Return defaultValue
		Return New BarItemTag(DataModels.ModelSettings.Get(model, column, False))
	End Function

End Class
