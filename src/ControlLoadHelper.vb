Imports System.Runtime.InteropServices

''' <summary>
''' Helpers for showing and refreshing windows and controls: pausing a control's layout while it
''' is rebuilt, bringing a dialog to the front, and the operating-system checks the text boxes and
''' tool strips use.
''' </summary>
Friend Module ControlLoadHelper

	<DllImport("user32.dll", CharSet:=CharSet.Unicode, EntryPoint:="SendMessageW")>
	Private Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As String) As IntPtr
	End Function

	''' <summary>True on Windows Vista or later.</summary>
	Public ReadOnly Property IsWinVistaOrHigher As Boolean
		Get
			Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6
		End Get
	End Property

	''' <summary>True on Windows XP or later.</summary>
	Public ReadOnly Property IsWinXPOrHigher As Boolean
		Get
			Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version >= New Version(5, 1)
		End Get
	End Property

	''' <summary>
	''' Sends a text message (such as the cue banner of a text box) to a native Windows control.
	''' Only on Windows XP or later; elsewhere it does nothing.
	''' </summary>
	Public Sub SetWindowsControlTextboxContent(ByVal handle As IntPtr, ByVal message As Integer, ByVal flag As Boolean, ByVal text As String)
		If Not IsWinXPOrHigher OrElse handle = IntPtr.Zero Then Return
		SendMessage(handle, message, New IntPtr(If(flag, 1, 0)), text)
	End Sub

	''' <summary>
	''' Pauses (show False) or resumes (show True) the layout of a control while it is rebuilt;
	''' on resume the control is laid out and, with refresh, redrawn with its children.
	''' </summary>
	Public Sub SuspendOrResumeLayout(ByVal control As Control, ByVal show As Boolean, ByVal refresh As Boolean)
		If control Is Nothing OrElse control.IsDisposed Then Return
		If show Then
			control.ResumeLayout(True)
			If refresh Then control.Refresh()
		Else
			control.SuspendLayout()
		End If
	End Sub

	''' <summary>The same as <see cref="SuspendOrResumeLayout"/>, for a panel whose content is rebuilt.</summary>
	Public Sub Animate(ByVal panel As Panel, ByVal show As Boolean, ByVal refresh As Boolean)
		SuspendOrResumeLayout(panel, show, refresh)
	End Sub

	''' <summary>Shows a form again in its normal size if it is minimized or hidden.</summary>
	Public Sub ShowRestored(ByVal form As Form)
		If form Is Nothing OrElse form.IsDisposed Then Return
		If form.WindowState = FormWindowState.Minimized Then form.WindowState = FormWindowState.Normal
		If Not form.Visible Then form.Show()
	End Sub

	''' <summary>Brings a form in front of every other window and activates it.</summary>
	Public Sub BringToFrontEx(ByVal form As Form)
		If form Is Nothing OrElse form.IsDisposed Then Return
		Dim wasTopMost As Boolean = form.TopMost
		form.TopMost = True
		form.TopMost = wasTopMost
		form.BringToFront()
		form.Activate()
	End Sub

End Module
