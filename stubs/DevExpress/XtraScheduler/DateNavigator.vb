' Stand-in for the DevExpress library (DevExpress.XtraScheduler date navigator and scheduler enums),
' written from this program's calls on plain Windows Forms.

Imports DevExpress.Utils

Namespace DevExpress.XtraScheduler

	''' <summary>
	''' How a scheduler groups its appointments.
	''' </summary>
	Public Enum SchedulerGroupType
		None = 0
		[Date] = 1
		Resource = 2
	End Enum

	''' <summary>
	''' The looks of a calendar's day cells.
	''' </summary>
	Public Class CalendarAppearance

		''' <summary>The look of special days (shown in bold on the calendar).</summary>
		Public ReadOnly Property DayCellSpecial As New AppearanceObject()

	End Class

	''' <summary>
	''' A month calendar. Clicking a day makes it <see cref="DateTime"/> and raises
	''' <see cref="DateTimeCommit"/>.
	''' </summary>
	Public Class DateNavigator
		Inherits MonthCalendar
		Implements ISupportInitialize

		Private _borderStyle As DevExpress.XtraEditors.Controls.BorderStyles = DevExpress.XtraEditors.Controls.BorderStyles.Default
		Private _firstDayOfWeek As DayOfWeek = DayOfWeek.Sunday
		Private _selectionMode As DevExpress.XtraEditors.Repository.CalendarSelectionMode = DevExpress.XtraEditors.Repository.CalendarSelectionMode.Multiple

		Public Sub New()
			AddHandler Me.Appearance.Changed, Sub(s, e) Me.Appearance.ApplyTo(Me)
			AddHandler Me.DateSelected, Sub(s, e) RaiseEvent DateTimeCommit(Me, EventArgs.Empty)
		End Sub

		''' <summary>Raised when the user picks a day.</summary>
		Public Event DateTimeCommit As EventHandler

		''' <summary>The calendar's look.</summary>
		Public ReadOnly Property Appearance As New AppearanceObject()

		''' <summary>The looks of the day cells.</summary>
		Public ReadOnly Property CalendarAppearance As New CalendarAppearance()

		''' <summary>The settings of the time editor under the calendar (not shown by the stand-in).</summary>
		Public ReadOnly Property CalendarTimeProperties As New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()

		''' <summary>Whether a time can be edited under the calendar.</summary>
		Public Property CalendarTimeEditing As DefaultBoolean = DefaultBoolean.Default

		''' <summary>The space around each day cell.</summary>
		Public Property CellPadding As Padding

		''' <summary>How clicking selects dates.</summary>
		Public Property SelectionBehavior As DevExpress.XtraEditors.Controls.CalendarSelectionBehavior

		''' <summary>How many dates can be picked: one, or a range.</summary>
		Public Property SelectionMode As DevExpress.XtraEditors.Repository.CalendarSelectionMode
			Get
				Return Me._selectionMode
			End Get
			Set(value As DevExpress.XtraEditors.Repository.CalendarSelectionMode)
				Me._selectionMode = value
				Me.MaxSelectionCount = If(value = DevExpress.XtraEditors.Repository.CalendarSelectionMode.Single, 1, 7)
			End Set
		End Property

		''' <summary>The border around the calendar.</summary>
		Public Shadows Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
			Get
				Return Me._borderStyle
			End Get
			Set(value As DevExpress.XtraEditors.Controls.BorderStyles)
				Me._borderStyle = value
			End Set
		End Property

		''' <summary>The day each week row starts with.</summary>
		Public Shadows Property FirstDayOfWeek As DayOfWeek
			Get
				Return Me._firstDayOfWeek
			End Get
			Set(value As DayOfWeek)
				Me._firstDayOfWeek = value
				MyBase.FirstDayOfWeek = CType((CInt(value) + 6) Mod 7, Day)
			End Set
		End Property

		''' <summary>The picked date.</summary>
		Public Property DateTime As Date
			Get
				Return Me.SelectionStart
			End Get
			Set(value As Date)
				Me.SetDate(value)
			End Set
		End Property

		''' <summary>The height the calendar needs to show its months.</summary>
		Public ReadOnly Property CalendarHeight As Integer
			Get
				Return Me.SingleMonthSize.Height * Math.Max(1, Me.CalendarDimensions.Height)
			End Get
		End Property

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

	End Class

End Namespace
