Imports System.Globalization
Imports Tellenia.Stdlw

''' <summary>
''' Builds message texts and asks the user questions in a message box.
''' </summary>
Friend NotInheritable Class MessageBoxHelper

	''' <summary>Fills the values into the numbered places ({0}, {1}...) of the text.</summary>
	Public Shared Function Format(ByVal text As String, ByVal ParamArray values As Object()) As String
		If text Is Nothing Then Return Nothing
		If values Is Nothing OrElse values.Length = 0 Then Return text
		Return String.Format(CultureInfo.CurrentCulture, text, values)
	End Function

	''' <summary>
	''' The message named by a key, with the values filled in. The program ships no message
	''' texts, so the message is the key: its numbered places are filled, and values it has no
	''' place for follow it.
	''' </summary>
	Public Shared Function GetString(ByVal key As String, ByVal values As Object()) As String
		If key Is Nothing Then Return Nothing
		If values Is Nothing OrElse values.Length = 0 Then Return key
		If key.Contains("{0}") Then Return Format(key, values)
		Return key & " " & String.Join(" ", values.Select(Function(v) Convert.ToString(v, CultureInfo.CurrentCulture)))
	End Function

	''' <summary>
	''' Shows a message box with the buttons and icon asked for, over the owner, and returns the
	''' button the user chose. A message the user has turned off (a confirmation other than None
	''' that AppContext.Settings.Confirmations marks as off) is not shown and gives the first
	''' positive answer (OK, Yes, Retry or Continue). With topMost the box stands above every window.
	''' </summary>
	Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal type As eMyMsgboxTypes, ByVal icon As eMyMsgboxIcons,
						 ByVal confirmation As Tellenia.eConfirmations, ByVal caption As String, ByVal topMost As Boolean) As eMyMsgboxResults
		If confirmation <> Tellenia.eConfirmations.None AndAlso AppContext.Settings.Confirmations(confirmation) Then
			Return PositiveResult(type)
		End If

		Dim buttons As MessageBoxButtons
		Dim defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1
		Select Case type
			Case eMyMsgboxTypes.OKCancel : buttons = MessageBoxButtons.OKCancel
			Case eMyMsgboxTypes.YesNo : buttons = MessageBoxButtons.YesNo
			Case eMyMsgboxTypes.YesNoCancel : buttons = MessageBoxButtons.YesNoCancel
			Case eMyMsgboxTypes.YesNo_and_NoIsDefault
				buttons = MessageBoxButtons.YesNo
				defaultButton = MessageBoxDefaultButton.Button2
			Case eMyMsgboxTypes.RetryCancel, eMyMsgboxTypes.CancelContinue : buttons = MessageBoxButtons.RetryCancel
			Case Else : buttons = MessageBoxButtons.OK
		End Select

		Dim boxIcon As MessageBoxIcon
		Select Case icon
			Case eMyMsgboxIcons.InfoIcon, eMyMsgboxIcons.FavoriteIcon, eMyMsgboxIcons.CheckMarkIcon, eMyMsgboxIcons.HandShakeIcon : boxIcon = MessageBoxIcon.Information
			Case eMyMsgboxIcons.QuestionIcon : boxIcon = MessageBoxIcon.Question
			Case eMyMsgboxIcons.ExclamationIcon : boxIcon = MessageBoxIcon.Exclamation
			Case eMyMsgboxIcons.ErrorIcon : boxIcon = MessageBoxIcon.Error
			Case Else : boxIcon = MessageBoxIcon.None
		End Select

		If String.IsNullOrEmpty(caption) Then caption = Application.ProductName
		Dim answer As DialogResult
		If topMost Then
			Using topWindow As New Form() With {.TopMost = True, .ShowInTaskbar = False}
				answer = MessageBox.Show(topWindow, text, caption, buttons, boxIcon, defaultButton)
			End Using
		ElseIf owner IsNot Nothing Then
			answer = MessageBox.Show(owner, text, caption, buttons, boxIcon, defaultButton)
		Else
			answer = MessageBox.Show(text, caption, buttons, boxIcon, defaultButton)
		End If

		Select Case answer
			Case DialogResult.OK : Return eMyMsgboxResults.OK
			Case DialogResult.Yes : Return eMyMsgboxResults.Yes
			Case DialogResult.No : Return eMyMsgboxResults.No
			Case DialogResult.Retry : Return eMyMsgboxResults.Retry
			Case Else : Return eMyMsgboxResults.Cancel
		End Select
	End Function

	''' <summary>The same as <see cref="Show"/>.</summary>
	Public Shared Function g(ByVal owner As IWin32Window, ByVal text As String, ByVal type As eMyMsgboxTypes, ByVal icon As eMyMsgboxIcons,
					  ByVal confirmation As Tellenia.eConfirmations, ByVal caption As String, ByVal topMost As Boolean) As eMyMsgboxResults
		Return Show(owner, text, type, icon, confirmation, caption, topMost)
	End Function

	''' <summary>The same as <see cref="Show"/>.</summary>
	Public Shared Function MyCustomMsgbox(ByVal owner As IWin32Window, ByVal text As String, ByVal type As eMyMsgboxTypes, ByVal icon As eMyMsgboxIcons,
								   ByVal confirmation As Tellenia.eConfirmations, ByVal caption As String, ByVal topMost As Boolean) As eMyMsgboxResults
		Return Show(owner, text, type, icon, confirmation, caption, topMost)
	End Function

	Private Shared Function PositiveResult(ByVal type As eMyMsgboxTypes) As eMyMsgboxResults
		Select Case type
			Case eMyMsgboxTypes.YesNo, eMyMsgboxTypes.YesNoCancel, eMyMsgboxTypes.YesNo_and_NoIsDefault : Return eMyMsgboxResults.Yes
			Case eMyMsgboxTypes.RetryCancel, eMyMsgboxTypes.CancelContinue : Return eMyMsgboxResults.Retry
			Case Else : Return eMyMsgboxResults.OK
		End Select
	End Function

End Class
