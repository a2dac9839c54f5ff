Imports DevExpress.XtraBars

''' <summary>The number of days a date preset moves from today.</summary>
Friend Class DaysPresetArgs
	Inherits EventArgs

	Public Sub New(ByVal days As Integer)
		Me.Days = days
	End Sub

	''' <summary>Days from today; negative for the past, 0 for now.</summary>
	Public ReadOnly Property Days As Integer

End Class

''' <summary>The number of months a date preset moves from today, or from the first of this month.</summary>
Friend Class MonthsPresetArgs
	Inherits EventArgs

	Public Sub New(ByVal months As Integer, ByVal firstDay As Boolean)
		Me.Months = months
		Me.FirstDay = firstDay
	End Sub

	''' <summary>Months from now; negative for the past.</summary>
	Public ReadOnly Property Months As Integer

	''' <summary>True to count from the first day of the current month.</summary>
	Public ReadOnly Property FirstDay As Boolean

End Class

''' <summary>The day of the week a date preset moves to (the next such day).</summary>
Friend Class WeekdayPresetArgs
	Inherits EventArgs

	Public Sub New(ByVal dayOfWeek As DayOfWeek)
		Me.DayOfWeek = dayOfWeek
	End Sub

	''' <summary>The day of the week.</summary>
	Public ReadOnly Property DayOfWeek As DayOfWeek

End Class

''' <summary>
''' A popup menu of date presets (today, in a week, a month ago...). <c>Connect</c> opens it below
''' a button; choosing a preset raises DaysSelected or MonthsSelected.
''' </summary>
Friend MustInherit Class DatePresetMenu
	Inherits PopupMenu

	Protected Sub New(ByVal container As System.ComponentModel.IContainer)
		MyBase.New(container)
	End Sub

	''' <summary>Raised when a preset of a number of days is chosen.</summary>
	Public Event DaysSelected As EventHandler(Of DaysPresetArgs)

	''' <summary>Raised when a preset of a number of months is chosen.</summary>
	Public Event MonthsSelected As EventHandler(Of MonthsPresetArgs)

	''' <summary>Opens the menu just below the control.</summary>
	Public Sub Connect(ByVal control As Control)
		If Me.ItemLinks.Count = 0 Then Me.AddPresets()
		If control Is Nothing Then Return
		Me.ShowPopup(control.PointToScreen(New Point(0, control.Height)))
	End Sub

	''' <summary>Adds the menu's presets.</summary>
	Protected MustOverride Sub AddPresets()

	''' <summary>Adds a preset; its tag is the args raised when it is chosen.</summary>
	Protected Sub AddPreset(ByVal caption As String, ByVal args As EventArgs, ByVal beginGroup As Boolean)
		Dim item As New BarButton() With {.Caption = caption, .Tag = args}
		AddHandler item.ItemClick, AddressOf Me.OnPresetClick
		Me.ItemLinks.Add(item, beginGroup)
	End Sub

	Private Sub OnPresetClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.OnPresetChosen(e.Item.Tag)
	End Sub

	''' <summary>Raises the event of the chosen preset.</summary>
	Protected Overridable Sub OnPresetChosen(ByVal args As Object)
		If TypeOf args Is DaysPresetArgs Then
			RaiseEvent DaysSelected(Me, DirectCast(args, DaysPresetArgs))
		ElseIf TypeOf args Is MonthsPresetArgs Then
			RaiseEvent MonthsSelected(Me, DirectCast(args, MonthsPresetArgs))
		End If
	End Sub

End Class

''' <summary>
''' The date presets for dates in the past: today, yesterday, a week, two weeks, a month or three
''' months ago, and the first of this or last month.
''' </summary>
Friend Class PastDatesMenu
	Inherits DatePresetMenu

	Public Sub New(ByVal container As System.ComponentModel.IContainer)
		MyBase.New(container)
	End Sub

	Protected Overrides Sub AddPresets()
		Me.AddPreset("Today", New DaysPresetArgs(0), False)
		Me.AddPreset("Yesterday", New DaysPresetArgs(-1), False)
		Me.AddPreset("1 week ago", New DaysPresetArgs(-7), True)
		Me.AddPreset("2 weeks ago", New DaysPresetArgs(-14), False)
		Me.AddPreset("1 month ago", New MonthsPresetArgs(-1, False), True)
		Me.AddPreset("3 months ago", New MonthsPresetArgs(-3, False), False)
		Me.AddPreset("First day of this month", New MonthsPresetArgs(0, True), True)
		Me.AddPreset("First day of last month", New MonthsPresetArgs(-1, True), False)
	End Sub

End Class

''' <summary>
''' The date presets for dates to come: now, tomorrow, in a week, two weeks, a month or three
''' months, the first of next month, and the next Monday to Sunday.
''' </summary>
Friend Class FutureDatesMenu
	Inherits DatePresetMenu

	Public Sub New(ByVal container As System.ComponentModel.IContainer)
		MyBase.New(container)
	End Sub

	''' <summary>Raised when the next day of a week day is chosen.</summary>
	Public Event NextWeekdaySelected As EventHandler(Of WeekdayPresetArgs)

	Protected Overrides Sub AddPresets()
		Me.AddPreset("Now", New DaysPresetArgs(0), False)
		Me.AddPreset("Tomorrow", New DaysPresetArgs(1), False)
		Me.AddPreset("In 1 week", New DaysPresetArgs(7), True)
		Me.AddPreset("In 2 weeks", New DaysPresetArgs(14), False)
		Me.AddPreset("In 1 month", New MonthsPresetArgs(1, False), True)
		Me.AddPreset("In 3 months", New MonthsPresetArgs(3, False), False)
		Me.AddPreset("First day of next month", New MonthsPresetArgs(1, True), False)
		Dim culture As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
		For i As Integer = 1 To 7
			Dim day As DayOfWeek = CType(i Mod 7, DayOfWeek)
			Me.AddPreset(culture.DateTimeFormat.GetDayName(day), New WeekdayPresetArgs(day), i = 1)
		Next
	End Sub

	Protected Overrides Sub OnPresetChosen(ByVal args As Object)
		If TypeOf args Is WeekdayPresetArgs Then
			RaiseEvent NextWeekdaySelected(Me, DirectCast(args, WeekdayPresetArgs))
		Else
			MyBase.OnPresetChosen(args)
		End If
	End Sub

End Class
