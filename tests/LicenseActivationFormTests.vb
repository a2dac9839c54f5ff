Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The licence activation dialog refuses a code the licence server refuses: Enter in the code box
''' does not unlock, the copy stays unregistered, and closing the dialog with OK is held back.
''' </summary>
Public Class LicenseActivationFormTests
	Implements IDisposable

	Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "activation-" & Guid.NewGuid().ToString("N"))

	Public Sub New()
		SettingsStore.Folder = Me._folder
		Global.AppContext.Settings.Store.Load()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		If Directory.Exists(Me._folder) Then Directory.Delete(Me._folder, True)
	End Sub

	<Fact>
	Public Sub WrongCodeDoesNotUnlock()
		Using form As New LicenseActivationForm()
			form.LicenseCode = "ABCDE-12345-FGHIJ-67890-KLMNO-0012"
			Dim codeBox As TextBox = DirectCast(GetType(LicenseActivationForm).GetProperty("uiInputCode", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form, Nothing), TextBox)
			Dim enter As New KeyEventArgs(Keys.Enter)
			GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(codeBox, New Object() {enter})

			Xunit.Assert.False(enter.SuppressKeyPress)
			Xunit.Assert.False(form.UnlockSuccessful)
			Xunit.Assert.False(AppContext3.Instance.Licensing.License.IsRegistered)

			form.DialogResult = DialogResult.OK
			Dim closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
			GetType(Form).GetMethod("OnFormClosing", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, New Object() {closing})
			Xunit.Assert.True(closing.Cancel)
		End Using
	End Sub

End Class
