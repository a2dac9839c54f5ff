Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' A box for an amount of time. It shows the amount in days, hours and minutes ("1d 2h 30m") and
''' reads what the user types when the box loses the focus: amounts with a unit letter (d, h, m,
''' s; "1.5h", "2d 4h", "90m"), a plain number of hours ("2.5"), or hours and minutes ("1:30").
''' Text that cannot be read is replaced by the last amount. With
''' <see cref="EditorFormEnabled"/> a button beside the box opens an editor with one field per
''' unit.
''' </summary>
Friend Class DurationTextBox
	Inherits UserControl

	Private Shared ReadOnly UnitPattern As New Regex("(?<n>\d+(?:[.,]\d+)?)\s*(?<u>[dhms])", RegexOptions.IgnoreCase)

	Private ReadOnly _box As New TextBox()
	Private ReadOnly _editorButton As New Button()
	Private _value As TimeSpan
	Private _editorFormEnabled As Boolean

	Public Sub New()
		MyBase.New()
		Me._box.Dock = DockStyle.Fill
		Me._editorButton.Dock = DockStyle.Right
		Me._editorButton.Width = 24
		Me._editorButton.Text = "..."
		Me._editorButton.Visible = False
		Me._editorButton.TabStop = False
		AddHandler Me._box.Validating, AddressOf Me.OnBoxValidating
		AddHandler Me._box.KeyDown, AddressOf Me.OnBoxKeyDown
		AddHandler Me._editorButton.Click, AddressOf Me.OnEditorButtonClick
		Me.Controls.Add(Me._box)
		Me.Controls.Add(Me._editorButton)
		Me.Height = Me._box.PreferredHeight
		Me._box.Text = FormatDuration(Me._value)
	End Sub

	Public Sub New(ByVal container As System.ComponentModel.IContainer)
		Me.New()
		If container IsNot Nothing Then container.Add(Me)
	End Sub

	''' <summary>Raised when <see cref="Value"/> changes.</summary>
	Public Event ValueChanged As EventHandler

	''' <summary>The amount of time.</summary>
	Public Property Value As TimeSpan
		Get
			Me.CommitText()
			Return Me._value
		End Get
		Set(ByVal value As TimeSpan)
			Me.SetValue(value)
		End Set
	End Property

	''' <summary>Whether the button that opens the unit editor shows.</summary>
	Public Property EditorFormEnabled As Boolean
		Get
			Return Me._editorFormEnabled
		End Get
		Set(ByVal value As Boolean)
			Me._editorFormEnabled = value
			Me._editorButton.Visible = value
		End Set
	End Property

	''' <summary>
	''' Reads an amount of time: unit amounts ("1d 2h 30m", "1.5h", "90m", "45s"), a plain number
	''' of hours ("2.5") or hours and minutes ("1:30"). Returns False for text it cannot read.
	''' </summary>
	Public Shared Function TryParseDuration(ByVal text As String, ByRef result As TimeSpan) As Boolean
		result = TimeSpan.Zero
		If text Is Nothing Then Return False
		Dim trimmed As String = text.Trim()
		If trimmed.Length = 0 Then Return True

		Dim matches As MatchCollection = UnitPattern.Matches(trimmed)
		If matches.Count > 0 Then
			' Every character must belong to a unit amount, so "2x" or "3h junk" is not read.
			If UnitPattern.Replace(trimmed, String.Empty).Trim().Length > 0 Then Return False
			Dim total As TimeSpan = TimeSpan.Zero
			For Each m As Match In matches
				Dim amount As Double = Double.Parse(m.Groups("n").Value.Replace(","c, "."c), CultureInfo.InvariantCulture)
				Select Case Char.ToLowerInvariant(m.Groups("u").Value(0))
					Case "d"c : total += TimeSpan.FromDays(amount)
					Case "h"c : total += TimeSpan.FromHours(amount)
					Case "m"c : total += TimeSpan.FromMinutes(amount)
					Case Else : total += TimeSpan.FromSeconds(amount)
				End Select
			Next
			result = total
			Return True
		End If

		Dim hours As Double
		If Double.TryParse(trimmed.Replace(","c, "."c), NumberStyles.Float, CultureInfo.InvariantCulture, hours) AndAlso hours >= 0 Then
			result = TimeSpan.FromHours(hours)
			Return True
		End If

		Dim parts As String() = trimmed.Split(":"c)
		Dim h As Integer, mins As Integer
		If parts.Length = 2 AndAlso Integer.TryParse(parts(0), h) AndAlso Integer.TryParse(parts(1), mins) AndAlso h >= 0 AndAlso mins >= 0 AndAlso mins < 60 Then
			result = New TimeSpan(h, mins, 0)
			Return True
		End If
		Return False
	End Function

	''' <summary>Writes an amount of time in days, hours and minutes ("1d 2h 30m"); zero is "0m".</summary>
	Public Shared Function FormatDuration(ByVal value As TimeSpan) As String
		Dim parts As New List(Of String)
		If value.Days > 0 Then parts.Add(value.Days.ToString(CultureInfo.InvariantCulture) & "d")
		If value.Hours > 0 Then parts.Add(value.Hours.ToString(CultureInfo.InvariantCulture) & "h")
		If value.Minutes > 0 OrElse parts.Count = 0 Then parts.Add(value.Minutes.ToString(CultureInfo.InvariantCulture) & "m")
		If value.Seconds > 0 Then parts.Add(value.Seconds.ToString(CultureInfo.InvariantCulture) & "s")
		Return String.Join(" ", parts)
	End Function

	Private Sub SetValue(ByVal value As TimeSpan)
		If value < TimeSpan.Zero Then value = TimeSpan.Zero
		Dim changed As Boolean = value <> Me._value
		Me._value = value
		Me._box.Text = FormatDuration(value)
		If changed Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
	End Sub

	''' <summary>Reads the typed text; text that cannot be read gives back the last amount.</summary>
	Private Sub CommitText()
		If Me._box.Text = FormatDuration(Me._value) Then Return
		Dim parsed As TimeSpan
		If TryParseDuration(Me._box.Text, parsed) Then
			Me.SetValue(parsed)
		Else
			Me._box.Text = FormatDuration(Me._value)
		End If
	End Sub

	Private Sub OnBoxValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
		Me.CommitText()
	End Sub

	Private Sub OnBoxKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
		If e.KeyCode = Keys.Enter Then Me.CommitText()
	End Sub

	''' <summary>Opens the editor with one field each for days, hours and minutes under the box.</summary>
	Private Sub OnEditorButtonClick(ByVal sender As Object, ByVal e As EventArgs)
		Dim current As TimeSpan = Me.Value
		Dim days As New NumericUpDown() With {.Maximum = 9999, .Width = 60, .Value = current.Days}
		Dim hours As New NumericUpDown() With {.Maximum = 23, .Width = 50, .Value = current.Hours}
		Dim minutes As New NumericUpDown() With {.Maximum = 59, .Width = 50, .Value = current.Minutes}
		Dim panel As New FlowLayoutPanel() With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Padding = New Padding(4)}
		panel.Controls.AddRange(New Control() {days, New Label() With {.Text = "d", .AutoSize = True}, hours, New Label() With {.Text = "h", .AutoSize = True}, minutes, New Label() With {.Text = "m", .AutoSize = True}})
		Dim dropDown As New ToolStripDropDown() With {.AutoClose = True}
		dropDown.Items.Add(New ToolStripControlHost(panel))
		AddHandler dropDown.Closed, Sub(s, args)
										Me.SetValue(New TimeSpan(CInt(days.Value), CInt(hours.Value), CInt(minutes.Value), 0))
										dropDown.Dispose()
									End Sub
		dropDown.Show(Me, New Point(0, Me.Height))
	End Sub

	Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
		MyBase.OnFontChanged(e)
		Me.Height = Me._box.PreferredHeight
	End Sub

End Class
