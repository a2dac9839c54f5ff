Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The filter dialog's date presets put the chosen date into the picker whose presets were
''' opened, and the dialog can't be closed with OK while the filter has no name.
''' </summary>
Public Class TaskFilterFormTests
	Implements IDisposable

	''' <summary>
	''' A folder of its own per test instance, so the settings loaded below do not share files with
	''' other runs.
	''' </summary>
	Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "filterform-" & Guid.NewGuid().ToString("N"))

	Public Sub New()
		SettingsStore.Folder = Me._folder
		Global.AppContext.Settings.Store.Load()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		If Directory.Exists(Me._folder) Then Directory.Delete(Me._folder, True)
	End Sub

	''' <summary>
	''' Reads a property of that name if the form has one, public or not, and falls back to a field;
	''' with neither, GetField returns Nothing and the call throws NullReferenceException.
	''' </summary>
	Private Shared Function Member(Of T)(ByVal form As TaskFilterForm, ByVal name As String) As T
		Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
		Dim prop As PropertyInfo = GetType(TaskFilterForm).GetProperty(name, flags)
		If prop IsNot Nothing Then Return DirectCast(prop.GetValue(form, Nothing), T)
		Return DirectCast(GetType(TaskFilterForm).GetField(name, flags).GetValue(form), T)
	End Function

	Private Shared Sub Invoke(ByVal form As TaskFilterForm, ByVal name As String, ByVal ParamArray args As Object())
		' Only non-public instance methods are found; args are passed through as the handler's
		' sender and event arguments.
		GetType(TaskFilterForm).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, args)
	End Sub

	<Fact>
	Public Sub DatePresetsSetThePickerTheyWereOpenedFor()
		Using form As New TaskFilterForm()
			Dim dueDate As DateTimePicker = Member(Of DateTimePicker)(form, "dtpDueDate")
			' The presets are opened for the due date picker first, so the preset handlers below
			' write into dtpDueDate.
			Invoke(form, "OnDueDatePresetsClicked", Nothing, EventArgs.Empty)

			Invoke(form, "OnDaysPresetSelected", Nothing, New DaysPresetArgs(7))
			' A days preset of 7 gives today plus seven days.
			Xunit.Assert.Equal(Date.Today.AddDays(7), dueDate.Value)

			Invoke(form, "OnMonthsPresetSelected", Nothing, New MonthsPresetArgs(1, True))
			' Months preset (1, True) gives the first day of the next month, e.g. mid-month it
			' lands on day 1 of the following month.
			Xunit.Assert.Equal(New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(1), dueDate.Value)

			Invoke(form, "OnWeekdayPresetSelected", Nothing, New WeekdayPresetArgs(Date.Today.DayOfWeek))
			' A weekday preset for today's own weekday gives the same day next week, not today, so
			' again today plus seven days.
			Xunit.Assert.Equal(Date.Today.AddDays(7), dueDate.Value)
		End Using
	End Sub

	<Fact>
	Public Sub FilterWithoutNameCannotBeClosed()
		Using form As New TaskFilterForm()
			Member(Of CheckBox)(form, "chkDueDate").Checked = True
			Member(Of TextBox)(form, "txtName").Text = ""
			Dim canClose As MethodInfo = GetType(TaskFilterForm).GetMethod("CanBeClosed", BindingFlags.Instance Or BindingFlags.NonPublic)

			' The refusal shows a message; a timer closes it so the test goes on.
			Using closer As New Timer() With {.Interval = 200}
				AddHandler closer.Tick, Sub()
											' ToList takes a snapshot, so closing a form does not
											' change the collection being walked; the dialog
											' itself is never closed.
											For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
												If open IsNot form AndAlso open.Modal Then open.Close()
											Next
										End Sub
				closer.Start()
				' A Windows Forms timer ticks on the UI thread, so its Tick can only run while the
				' refusal's modal message pumps messages.
				Xunit.Assert.False(CBool(canClose.Invoke(form, Nothing)))
			End Using

			Member(Of TextBox)(form, "txtName").Text = "Due soon"
			' With a name set, the same call must return True, and no message is shown.
			Xunit.Assert.True(CBool(canClose.Invoke(form, Nothing)))
		End Using
	End Sub

End Class
