''' <summary>
''' The base of the step-by-step and small modal dialogs (wizards, the loading dialog, date and
''' delete-value dialogs): a form with an appearance that knows whether it is still loading.
''' </summary>
Friend Class WizardFormBase
	Inherits DevExpress.XtraEditors.XtraForm

	Private _loaded As Boolean

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>True from construction until the Load handlers have run.</summary>
	Public ReadOnly Property IsLoading As Boolean
		Get
			Return Not Me._loaded
		End Get
	End Property

	''' <summary>
	''' True while the form is being disposed and after; work that finishes after the dialog
	''' closed checks this before touching its controls.
	''' </summary>
	Public ReadOnly Property IsDisposingOrDisposed As Boolean
		Get
			Return Me.Disposing OrElse Me.IsDisposed
		End Get
	End Property

	Protected Overrides Sub OnLoad(ByVal e As EventArgs)
		MyBase.OnLoad(e)
		Me._loaded = True
	End Sub

End Class
