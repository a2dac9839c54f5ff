' Extends TextBox with a cue-banner watermark, optional select-all on focus, and keyboard
' shortcuts for word deletion, accept-button clicks, date insertion and single-line pasting. The
' watermark is pushed into the native control through ControlLoadHelper whenever a handle is
' created or the text changes. FocusWithSelection can switch the banner to stay visible while
' focused, and the next Leave or mouse down switches it back. HandleKeyDown performs each shortcut
' and records in expectPressHandled whether the keystroke was consumed, so HandleKeyPress can
' swallow the character that follows it.
Imports System.ComponentModel

''' <summary>
''' A textbox that has watermark functionality. It also supports selecting the content when it gets focus.
''' </summary>
Friend Class WatermarkTextBox
    Inherits TextBox

#Region "  Text watermark support"

    Private Watermark As String
    ''' <summary>
    ''' The watermark in the text box. It dissapears when the text box gets focus.
    ''' </summary>
    <RefreshProperties(RefreshProperties.All), Localizable(True), _
     Editor("System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor)), _
     Category("Appearance"), _
     Description("The watermark in the text box. It dissapears when the text box gets focus."), Bindable(True)> _
    Public Property TextWatermark() As String
        Get
            ' An unset backing field reads as an empty string, so serialization checks and the
            ' native call never receive Nothing.
            Return If(Watermark Is Nothing, String.Empty, Watermark)
        End Get
        Set(ByVal value As String)
            ' Nothing is normalized to an empty string first, so clearing an already empty
            ' watermark returns early without touching the window.
            If value Is Nothing Then value = String.Empty
            If Watermark = value Then Return
            Watermark = value
            ' Before a handle exists nothing is sent, because CreateHandle applies the current
            ' value once the window is built.
            If IsHandleCreated Then UpdateWatermarkText()
        End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Private Function ShouldSerializeTextWatermark() As Boolean
        ' The designer writes the watermark only when it is non-empty, and the reset path goes
        ' through the setter, which turns Nothing into an empty string.
        Return TextWatermark.Length <> 0
    End Function
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Private Sub ResetTextWatermark()
        TextWatermark = Nothing
    End Sub

    Private _SelectAllOnFocus As Boolean = False
    ''' <summary>
    ''' Indicates if the contents are selected when the text box gets focus.
    ''' </summary>
    <Description("Indicates if the contents are selected when the text box gets focus.")> _
    <Category("Behavior")> _
    <DefaultValue(False)> _
    Public Property SelectAllOnFocus() As Boolean
        Get
            Return _SelectAllOnFocus
        End Get
        Set(ByVal Value As Boolean)
            _SelectAllOnFocus = Value
        End Set
    End Property

    ''' <summary>
    ''' Set only by FocusWithSelection, and cleared by whichever comes first of Leave or a mouse
    ''' down, each of which sends the banner again in its normal mode.
    ''' </summary>
    Private NeedRestoreWatermark As Boolean = False
    ''' <summary>
    ''' Focuses on the TextBox.
    ''' </summary>
    ''' <param name="restoreSelection">Indicates if the watermark should stay visible while the text box has focus.</param>
    Public Sub FocusWithSelection(ByVal restoreSelection As Boolean)
        If restoreSelection Then
            NeedRestoreWatermark = True
            ' The banner is switched to its focused mode before Focus is called, so it is already
            ' visible when focus arrives.
            UpdateWatermarkText(True)
        End If
        Me.Focus()
    End Sub

    Protected Overrides Sub CreateHandle()
        MyBase.CreateHandle()
        ' A recreated handle is a fresh native window without the banner, so the watermark is sent
        ' again after every handle creation.
        UpdateWatermarkText()
    End Sub
    ''' <summary>
    ''' Updates the watermark text.
    ''' </summary>
    ''' <param name="focused">Indicates if the focused version should be applied.</param>
    Private Sub UpdateWatermarkText(Optional ByVal focused As Boolean = False)
        ' Below XP nothing is sent, and on XP the focused flag is forced to False; only Vista or
        ' higher honors it.
        If Not ControlLoadHelper.IsWinXPOrHigher Then Exit Sub
        Dim showFocused As Boolean = If(ControlLoadHelper.IsWinVistaOrHigher, focused, False)
        'EM_SETCUEBANNER
        ControlLoadHelper.SetWindowsControlTextboxContent(Me.Handle, &H1501, showFocused, TextWatermark)
    End Sub
    Private Sub WatermarkTextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If SelectAllOnFocus Then
            SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box ends the temporary show-while-focused mode set by FocusWithSelection.
    ''' </summary>
    Private Sub WatermarkTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        If NeedRestoreWatermark Then
            NeedRestoreWatermark = False
            UpdateWatermarkText(False)
        End If
    End Sub
    ''' <summary>
    ''' Clicking into the box also ends that mode, after the base class has handled the mouse down.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        If NeedRestoreWatermark Then
            NeedRestoreWatermark = False
            UpdateWatermarkText(False)
        End If
    End Sub
#End Region

#Region "   Date shortcuts"

    Private _DateShortcutsEnabled As Boolean
    ''' <summary>
    ''' Indicates whether shortcuts for inserting date and time are enabled.
    ''' </summary>
    <Category("Behavior"), _
     Description("Indicates whether shortcuts for inserting date and time are enabled."), DefaultValue(False)> _
    Public Property DateShortcutsEnabled() As Boolean
        Get
            Return _DateShortcutsEnabled
        End Get
        Set(ByVal Value As Boolean)
            _DateShortcutsEnabled = Value
        End Set
    End Property

#End Region

#Region "   AcceptsReturn and Multiline property override"

    ''' <summary>
    ''' Turning Multiline on also turns AcceptsReturn on, but turning it off leaves AcceptsReturn
    ''' unchanged.
    ''' </summary>
    Public Overrides Property Multiline() As Boolean
        Get
            Return MyBase.Multiline
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Multiline = Value
            If Value = True Then
                'allows much easier handling of multiline enabled textbox (easier to insert CrLf for example)
                Me.AcceptsReturn = True
            End If
        End Set
    End Property

#End Region

#Region "   Smart multi-line pasting"

    ''' <summary>
    ''' Has an effect only while Multiline is False; see the Keys.V branch of HandleKeyDown.
    ''' </summary>
    Private _SmartMultiLinePasting As Boolean = True
    ''' <summary>
    ''' If enabled, it will be possible to paste multi-line text into the textbox. The multi-line text will get converted to single line. 
    ''' </summary>
    <Category("Behavior"), _
    Description("If enabled, it will be possible to paste multi-line text into the textbox. The multi-line text will get converted to single line."), _
    DefaultValue(True)> _
    Public Property SmartMultiLinePasting() As Boolean
        Get
            Return _SmartMultiLinePasting
        End Get
        Set(ByVal Value As Boolean)
            _SmartMultiLinePasting = Value
        End Set
    End Property

#End Region

#Region "  Keyboard shortcuts"

    ''' <summary>
    ''' Keys already marked handled by another handler are ignored. Each branch acts only for its
    ''' exact modifier combination, such as Control alone, so Ctrl+Shift variants fall through to
    ''' the default behavior.
    ''' </summary>
    Protected Sub HandleKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Handled = True Then
            Exit Sub
        End If

        Select Case e.KeyCode
            Case Keys.Back
                Select Case e.Modifiers
                    Case Keys.Control
                        'delete word in the left
                        e.SuppressKeyPress = True
                        'get position of caret
                        Dim caretposition As Integer = SelectionStart
                        ' The caret is first moved back over trailing spaces. For example, with
                        ' Text "foo bar  " and the caret at 9, the loop stops at 7, LastIndexOf
                        ' finds the space at 3, and Select(4, 5) removes "bar  ".
                        While caretposition > 0 = True AndAlso Text.Substring(caretposition - 1, 1) = " "
                            caretposition -= 1
                        End While
                        'caretposition now points at the last char of previous word (or 0 if there is no previous word)
                        Dim startposition As Integer = -1
                        If caretposition <> 0 Then
                            startposition = Text.LastIndexOf(" "c, caretposition - 1)
                        End If
                        'startposition points now just before the start of this word.
                        Me.Select(startposition + 1, SelectionStart - startposition - 1)
                        ' When the selected word run crosses a line break, the selection is
                        ' narrowed to start at the last CR inside it, so the deletion removes that
                        ' break and what follows it rather than reaching into the previous line.
                        If SelectedText.Contains(vbCrLf) Then
                            Dim selectionend As Integer = SelectionStart + SelectionLength
                            Dim newcaretposition As Integer = Text.LastIndexOf(vbCr, selectionend - 1)
                            Me.Select(newcaretposition, selectionend - newcaretposition)
                        End If

                        SelectedText = String.Empty
                        Exit Sub
                End Select
            Case Keys.Delete
                Select Case e.Modifiers
                    Case Keys.Control
                        'delete word in the right
                        e.SuppressKeyPress = True
                        Dim caretposition As Integer = SelectionStart
                        Dim endposition As Integer = caretposition

                        'locate the end of the separators, or of the current word
                        Dim usedfirstseparator As Boolean = False
                        ' When the caret is on the last character or past it, endposition stays
                        ' equal to the caret and the one-character selection below applies.
                        If caretposition < Text.Length - 1 Then
                            ' On a space, the whole run of spaces is removed up to the next word.
                            ' For example, with "a   b" and the caret at 1, endposition moves to 4
                            ' and Select(1, 3) removes the three spaces.
                            If Text.Substring(caretposition, 1) = " " Then
                                usedfirstseparator = True
                                endposition = Text.IndexOf(" "c, caretposition)
                                While endposition < Text.Length - 1 AndAlso Text.Substring(endposition, 1) = " "
                                    endposition += 1
                                End While
                            Else
                                ' Inside a word, the selection ends at the next space, which is
                                ' included by the +1 below, or just before a line break if one
                                ' comes first, so the break itself survives. For example, with
                                ' "foo bar" and the caret at 0, Select(0, 4) removes "foo ".
                                If caretposition <> Text.Length - 1 Then
                                    'skip to the end of word in the string
                                    endposition = Text.IndexOf(" "c, caretposition)
                                    Dim linebreak As Integer = Text.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}, caretposition)
                                    If linebreak > caretposition AndAlso (endposition = -1 OrElse linebreak < endposition) Then endposition = linebreak - 1
                                    If endposition = -1 Then endposition = Text.IndexOf(ControlChars.Lf, caretposition)
                                    If endposition = -1 Then endposition = Text.Length - 1
                                End If
                            End If
                        End If
                        If usedfirstseparator = True Then
                            Me.Select(caretposition, endposition - caretposition)
                        Else
                            Me.Select(caretposition, endposition - caretposition + 1)
                        End If
                        Me.SelectedText = String.Empty
                        Exit Sub
                End Select

            Case Keys.Enter
                Select Case e.Modifiers
                    Case Keys.Control
                        ' Ctrl+Enter is redirected only when plain Enter would insert a new line,
                        ' which is always the case once Multiline has been turned on.
                        If Me.AcceptsReturn = True Then
                            'Enter inserts a new line here, so Ctrl+Enter clicks the form's accept button
                            PerformClickOnAcceptButton()
                            e.SuppressKeyPress = True
                        End If
                End Select
            Case Keys.A
                Select Case e.Modifiers
                    Case Keys.Control
                        SelectAll()
                        e.SuppressKeyPress = True
                End Select
            Case Keys.D
                ' Each date shortcut inserts at the caret or replaces the selection, and appends a
                ' space so typing can continue straight after it.
                If DateShortcutsEnabled = False Then Exit Select
                Select Case e.Modifiers
                    Case Keys.Control
                        'inserts current short date and time represantation
                        SelectedText = DateHelper.GetNowShortDateTime() & " "
                        e.SuppressKeyPress = True
                End Select
            Case Keys.G
                If DateShortcutsEnabled = False Then Exit Select
                Select Case e.Modifiers
                    Case Keys.Control
                        'inserts current short date represantation
                        SelectedText = DateHelper.GetTodayShortDate() & " "
                        e.SuppressKeyPress = True
                End Select
            Case Keys.Q
                If DateShortcutsEnabled = False Then Exit Select
                Select Case e.Modifiers
                    Case Keys.Control
                        'inserts current long time represantation
                        SelectedText = DateHelper.GetNowLongTime() & " "
                        e.SuppressKeyPress = True
                End Select
            Case Keys.V
                ' Text read from the clipboard is flattened to one line: CRLF becomes a space, and
                ' lone LF or CR characters are dropped. For example, "ab" CRLF "cd" becomes "ab
                ' cd", which a MaxLength of 3 cuts to "ab ".
                If (SmartMultiLinePasting AndAlso Not Multiline) AndAlso e.Modifiers = Keys.Control = True Then
                    'smart pasting - converting multi line clipboard text into single line
                    Dim clipboardText As String = Nothing
                    Dim clipboardFailed As Boolean = False
                    Try
                        clipboardText = Clipboard.GetText()
                    Catch ex As Exception
                        clipboardFailed = True
                        ' If the clipboard read throws or yields empty text, the key press is not
                        ' suppressed, so the standard TextBox paste still runs.
                        Logger.LogException("ClipboardGetDataObject", Nothing)
                    End Try
                    If String.IsNullOrEmpty(clipboardText) Then clipboardFailed = True
                    If Not clipboardFailed Then
                        clipboardText = clipboardText.Replace(vbCrLf, " ")
                        clipboardText = clipboardText.Replace(vbLf, String.Empty)
                        clipboardText = clipboardText.Replace(vbCr, String.Empty)
                        If MaxLength > 0 Then
                            If clipboardText.Length > MaxLength Then
                                clipboardText = Strings.Left(clipboardText, MaxLength)
                            End If
                        End If
                        SelectedText = clipboardText
                        e.SuppressKeyPress = True
                    End If
                End If
        End Select
        ' The flag is recomputed for the keystrokes that reach this point; the Ctrl+Backspace and
        ' Ctrl+Delete branches leave earlier and rely on SuppressKeyPress alone.
        If e.SuppressKeyPress = True Or e.Handled = True Then
            expectPressHandled = True
        Else
            expectPressHandled = False
        End If
    End Sub
    Protected expectPressHandled As Boolean = False
    ''' <summary>
    ''' Consumes the flag once, so only the KeyPress that directly follows a handled KeyDown is
    ''' swallowed.
    ''' </summary>
    Protected Sub HandleKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If expectPressHandled Then
            expectPressHandled = False
            e.Handled = True
        End If
    End Sub

#End Region

#Region "   Enter key event handling"

    ''' <summary>
    ''' Walks up the parent chain to the nearest Form and stops there, even if that form has no
    ''' accept button, so outer forms are never tried.
    ''' </summary>
    Private Sub PerformClickOnAcceptButton()
        Dim c As Control = MyBase.Parent
        While c IsNot Nothing
            Dim f As Form = TryCast(c, Form)
            If f IsNot Nothing Then
                If f.AcceptButton IsNot Nothing Then
                    f.AcceptButton.PerformClick()
                End If
                Exit While
            End If
            c = c.Parent
        End While
    End Sub

#End Region

End Class
