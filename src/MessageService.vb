''' <summary>
''' Shows messages to the user over a window, and opens help and support links.
''' </summary>
Friend Module MessageService

	''' <summary>
	''' Shows messages over one owner window.
	''' </summary>
	Friend NotInheritable Class Notifier

		Private ReadOnly _owner As IWin32Window

		Public Sub New(ByVal owner As Object)
			Dim window As IWin32Window = TryCast(owner, IWin32Window)
			Dim control As Control = TryCast(owner, Control)
			If control IsNot Nothing AndAlso (control.IsDisposed OrElse Not control.IsHandleCreated) Then window = Nothing
			_owner = window
		End Sub

		Private Sub Show(ByVal text As String, ByVal caption As String, ByVal icon As MessageBoxIcon)
			If String.IsNullOrEmpty(caption) Then caption = Application.ProductName
			If _owner Is Nothing Then
				MessageBox.Show(text, caption, MessageBoxButtons.OK, icon)
			Else
				MessageBox.Show(_owner, text, caption, MessageBoxButtons.OK, icon)
			End If
		End Sub

		''' <summary>Shows an information message.</summary>
		Public Sub a(ByVal text As String, ByVal caption As String)
			Show(text, caption, MessageBoxIcon.Information)
		End Sub

		''' <summary>Shows a warning.</summary>
		Public Sub ShowWarning(ByVal text As String, ByVal caption As String)
			Show(text, caption, MessageBoxIcon.Warning)
		End Sub

		''' <summary>Shows a warning.</summary>
		Public Sub ShowExclamation(ByVal text As String, ByVal caption As String)
			Show(text, caption, MessageBoxIcon.Exclamation)
		End Sub

		''' <summary>Shows an error with its explanation under the text; the help topic, when given, is opened afterwards.</summary>
		Public Sub g(ByVal text As String, ByVal explanation As String, ByVal helpTopic As String)
			Show(If(String.IsNullOrEmpty(explanation), text, text & vbCrLf & vbCrLf & explanation), Nothing, MessageBoxIcon.Error)
			If Not String.IsNullOrEmpty(helpTopic) Then ShowTopic(helpTopic)
		End Sub

		''' <summary>Shows an information message.</summary>
		Public Sub i(ByVal text As String, ByVal caption As String)
			Show(text, caption, MessageBoxIcon.Information)
		End Sub

		''' <summary>Shows an error with its details under the text; the help topic, when given, is opened afterwards.</summary>
		Public Sub ShowErrorWithDetails(ByVal text As String, ByVal details As String, ByVal helpTopic As String)
			g(text, details, helpTopic)
		End Sub

		''' <summary>Shows an information message.</summary>
		Public Sub ShowInfo(ByVal text As String, ByVal caption As String)
			Show(text, caption, MessageBoxIcon.Information)
		End Sub

		''' <summary>Shows an information message.</summary>
		Public Sub ShowInformationNotification(ByVal text As String, ByVal caption As String)
			Show(text, caption, MessageBoxIcon.Information)
		End Sub

		''' <summary>Shows an error.</summary>
		Public Sub ShowError(ByVal text As String, ByVal caption As String)
			Show(text, caption, MessageBoxIcon.Error)
		End Sub

		''' <summary>Opens a help or support page.</summary>
		Public Sub ShowTopic(ByVal topic As String)
			EmailUtil.OpenUrl(topic)
		End Sub

		''' <summary>Opens a help or support page.</summary>
		Public Sub OpenTopic(ByVal topic As String)
			ShowTopic(topic)
		End Sub

	End Class

	''' <summary>Returns the messages shown over the given window.</summary>
	Public Function a(ByVal owner As Object) As Notifier
		Return New Notifier(owner)
	End Function

	''' <summary>Returns the help links opened for the given window.</summary>
	Public Function HelpLinksFor(ByVal owner As Object) As Notifier
		Return New Notifier(owner)
	End Function

	''' <summary>Returns the messages shown over the given window.</summary>
	Public Function ForWindow(ByVal owner As Object) As Notifier
		Return New Notifier(owner)
	End Function

	''' <summary>Returns the messages shown over the given window.</summary>
	Public Function GetNotifier(ByVal owner As Object) As Notifier
		Return New Notifier(owner)
	End Function

	''' <summary>Returns the messages shown over the given window.</summary>
	Public Function GetService(ByVal owner As Object) As Notifier
		Return New Notifier(owner)
	End Function

	''' <summary>Returns the help links opened for the given window.</summary>
	Public Function HelpFor(ByVal owner As Object) As Notifier
		Return New Notifier(owner)
	End Function

	''' <summary>True when the window is shown in its normal state, so its place and size may be saved.</summary>
	Public Function IsShownNormally(ByVal form As Form) As Boolean
		Return form IsNot Nothing AndAlso Not form.IsDisposed AndAlso form.Visible AndAlso form.WindowState = FormWindowState.Normal
	End Function

	''' <summary>True when the object is Nothing or a disposed control.</summary>
	Public Function IsNothingOrDisposed(ByVal value As Object) As Boolean
		If value Is Nothing Then Return True
		Dim control As Control = TryCast(value, Control)
		Return control IsNot Nothing AndAlso control.IsDisposed
	End Function

	''' <summary>Makes the owner window own the form, so the form stays above it; the window attribute index names the owner slot.</summary>
	Public Sub SetOwnerWindow(ByVal form As Form, ByVal attribute As Integer, ByVal owner As Form)
		If form Is Nothing OrElse owner Is Nothing OrElse attribute <> ahy.e Then Return
		If form.Owner IsNot owner Then form.Owner = owner
	End Sub

End Module

''' <summary>
''' Window attribute indexes.
''' </summary>
Friend Module ahy

	''' <summary>The index of the owner window among a window's attributes.</summary>
	Public Const e As Integer = -8

End Module
