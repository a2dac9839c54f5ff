Option Explicit

#Region "Imports"
Imports System.Globalization
Imports System.Text
Imports System.Threading
#End Region

#Region "Date strings"
''' Class used to return dates and times like Today, Tomorrow, etc...
''' Class used to convert to strings
Friend MustInherit Class DateHelper

#Region "Enums"
    ''' <summary>
    ''' Describes strings to be returned from date. They can make plurals and singular forms according to the num of days.
    ''' </summary>
    Enum eRefreshDateLabelStringTypes As Byte
        ''' <summary>
        ''' Each member selects one branch of GetRelativeDateText.
        ''' </summary>
        DaysLeft = 0
        InDays = 1
        StartingInDays = 2
        EndingInDays = 3
        Ago = 4
        RemindedOn = 5
        ''' <summary>
        ''' Used to specify the lenght of reminders.
        ''' </summary>
        ForDays = 6
        FromNow = 7
    End Enum
#End Region

#Region "Prop"
    ''' <summary>
    ''' Determines the first day of the week.
    ''' </summary>
    Public Const WeekStartDay As DayOfWeek = DayOfWeek.Monday  'set Monday as first day of the week.
#End Region

#Region "Constants"
    ''' <summary>
    ''' 24 * 60 * 60 = 86400.
    ''' </summary>
    Private Const ONEDAYSECONDSCONST As Integer = 86400         ' Number of secons in a day
    Private Const ONEDAYHOURSCONST As Integer = 24              ' Number of hours in a day
#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns a formatted date given a nullable date.
    ''' </summary>
    ''' <param name="laDate">The nullable date assigned as input.</param>
    ''' <param name="vsbDateSpecificType">Selects which of the two formats is used. Default if false.</param>
    ''' <returns>A formatted date by a string.</returns>
    Public Shared Function FormatNullableDate(ByVal laDate As Nullable(Of DateTime), Optional ByVal vsbDateSpecificType As Boolean = False) As String
        ' A missing date gives a fixed placeholder text instead of throwing.
        If Not laDate.HasValue Then Return StringTable.a(9014)
        If Not vsbDateSpecificType Then
            ' Both formats use the current thread culture, so culture-dependent parts such as
            ' month names follow the user's locale.
            Return laDate.Value.ToString(StringTable.a(125875), Thread.CurrentThread.CurrentCulture)
        Else
            Return laDate.Value.ToString(StringTable.a(125885), Thread.CurrentThread.CurrentCulture)
        End If
    End Function

    ''' <summary>
    ''' Returns the short date text of the given date.
    ''' </summary>
    ''' <param name="dtDate">The date to convert.</param>
    Public Shared Function FormatShortDateText(ByVal dtDate As DateTime) As String
        Return DateCalc.m(dtDate)
    End Function

    ''' <summary>
    ''' Returns the long date text of the given date.
    ''' </summary>
    ''' <param name="dtDate">The date to convert.</param>
    Public Shared Function FormatLongDateText(ByVal dtDate As DateTime) As String
        Return DateCalc.n(dtDate)
    End Function

#Region "Methods Date to string and string to date"
    ''' <summary>
    ''' Returns date String as read from TextBox, removing the ending suffix character if present.
    ''' </summary>
    ''' <param name="str">String as read from Text Box</param>
    ''' <returns>A Datetime</returns>
    Public Shared Function ParseSuffixedDate(ByVal str As String) As DateTime
        ' Only one trailing suffix character is removed. A Nothing string throws
        ' NullReferenceException.
        If str.EndsWith(StringTable.a(34729)) Then str = str.Substring(0, str.Length - 1)
        ' Parsing always uses the invariant culture, whatever the user's locale, so the text must
        ' be in a form that culture accepts. A time given without a zone is taken as local time,
        ' and text that cannot be parsed throws FormatException.
        Return DateTime.Parse(str, CultureInfo.InvariantCulture, DateTimeStyles.AssumeLocal)
    End Function

    ''' <summary>
    ''' Return a string with the day, the month and the year of a given date passed as parameter.
    ''' </summary>
    ''' <param name="date2Write">The child given date.</param>
    ''' <returns>A string with the day, month and year of the date.</returns>
    Public Shared Function FormatDayMonthYear(ByVal date2Write As DateTime) As String
        ' Day, month and year are padded separately and passed to the template in that order.
        Return String.Format(StringTable.a(288599), Format(date2Write.Day, StringTable.a(58029)), Format(date2Write.Month, StringTable.a(58029)), Format(date2Write.Year, StringTable.a(34503)))
    End Function

    ''' <summary>
    ''' Returns a date from a string with syntax DDMMYYYY.
    ''' </summary>
    ''' <param name="date2Write">The string to parse.</param>
    ''' <returns>A Date datatype.</returns>
    Public Shared Function ParseDayMonthYear(ByVal date2Write As String) As Date
        Dim myYear As Integer
        ' The positions are fixed: characters 0-1 are the day, 2-3 the month and 4-7 the year, and
        ' anything after position 7 is ignored. A string shorter than 8 characters throws
        ' ArgumentOutOfRangeException, and non-digit text makes CInt throw.
        myYear = CInt(date2Write.Substring(4, 4))
        Dim myMonth As Integer
        myMonth = CInt(date2Write.Substring(2, 2))
        Dim myDay As Integer
        myDay = CInt(date2Write.Substring(0, 2))

        ' An impossible combination, such as day 31 in month 4, throws ArgumentOutOfRangeException
        ' here instead of rolling over.
        Return New Date(myYear, myMonth, myDay)
    End Function
#End Region

#Region "Recurrence Methods"
    ''' <summary>
    ''' Returns a set of recurrence weekdays in Date class, given as an input a RecurrenceWeekday value.
    ''' </summary>
    ''' <param name="vrw">This is the input recurrenceWEeeday from which the days of the week will be taken from.</param>
    ''' <returns>A set of days of the week in Date class.</returns>
    Public Shared Function GetWeekdays(ByVal vrw As Tellenia.Stdlw.Recurrences.RecurrenceWeekday) As ISet(Of DayOfWeek)
        ' The group values return here before the single-day set is built, so the second Select
        ' never sees them.
        Select Case vrw
            Case Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Weekday
                Return CollectionHelper.ToSet(Of DayOfWeek)(New DayOfWeek() {DayOfWeek.Monday, DayOfWeek.Tuesday, DayOfWeek.Wednesday, DayOfWeek.Thursday, DayOfWeek.Friday})
            Case Tellenia.Stdlw.Recurrences.RecurrenceWeekday.WeekendDay
                Return CollectionHelper.ToSet(Of DayOfWeek)(New DayOfWeek() {DayOfWeek.Saturday, DayOfWeek.Sunday})
        End Select

        ' Holds exactly one day for each single-weekday value.
        Dim lds As New HashSet(Of DayOfWeek)

        Select Case vrw
            Case Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Monday
                lds.Add(DayOfWeek.Monday)
            Case Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Tuesday
                lds.Add(DayOfWeek.Tuesday)
            Case Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Wednesday
                lds.Add(DayOfWeek.Wednesday)
            Case Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Thursday
                lds.Add(DayOfWeek.Thursday)
            Case Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Friday
                lds.Add(DayOfWeek.Friday)
            Case Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Saturday
                lds.Add(DayOfWeek.Saturday)
            Case Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Sunday
                lds.Add(DayOfWeek.Sunday)
            ' Any value other than the seven days and the two groups throws.
            Case Else
                Throw New ArgumentException(String.Format(StringTable.a(288589), vrw))
        End Select

        Return lds
    End Function

    ''' <summary>
    ''' Returns a the Recurrence weekday given a DayOfWeek; for instance returns recurrence.Recurrence_Thursday, if given a thursday day of week.
    ''' </summary>
    ''' <param name="vds">Day of the week in the form of a DayOfWeek enumeration value.</param>
    ''' <returns>A RecurrenceWeekday given a DayOfWeek.</returns>
    Public Shared Function ToRecurrenceWeekday(ByVal vds As DayOfWeek) As Tellenia.Stdlw.Recurrences.RecurrenceWeekday
        Select Case vds
            Case DayOfWeek.Monday : Return Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Monday
            Case DayOfWeek.Tuesday : Return Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Tuesday
            Case DayOfWeek.Wednesday : Return Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Wednesday
            Case DayOfWeek.Thursday : Return Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Thursday
            Case DayOfWeek.Friday : Return Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Friday
            Case DayOfWeek.Saturday : Return Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Saturday
            Case DayOfWeek.Sunday : Return Tellenia.Stdlw.Recurrences.RecurrenceWeekday.Sunday
            ' Reached only for integers cast to DayOfWeek outside 0 to 6.
            Case Else
                Throw New ArgumentException(String.Format(StringTable.a(288630), vds))
        End Select
    End Function

    ''' <summary>
    ''' Returns the number of the month given a RecurrenceMonth value as input parameter.
    ''' </summary>
    ''' <param name="vm">Month stored in a recurrence month.</param>
    ''' <returns>The month number, from 1 to 12.</returns>
    Private Shared Function RecurrenceMonthValueToMonthNumber(ByVal vm As Tellenia.Stdlw.Recurrences.RecurrenceMonth) As Integer
        ' The mapping is written out, so the result does not depend on the underlying numbers of
        ' RecurrenceMonth.
        Select Case vm
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.January
                Return 1
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.February
                Return 2
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.March
                Return 3
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.April
                Return 4
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.May
                Return 5
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.June
                Return 6
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.July
                Return 7
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.August
                Return 8
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.September
                Return 9
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.October
                Return 10
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.November
                Return 11
            Case Tellenia.Stdlw.Recurrences.RecurrenceMonth.December
                Return 12
            ' An undefined month value throws instead of being clamped.
            Case Else
                Throw New ArgumentException(String.Format(StringTable.a(288671), vm))
        End Select
    End Function

    ''' <summary>
    ''' Returns the date that has weekdaterecurrence and nth number in the month given as input parameter.
    ''' </summary>
    ''' <param name="vd">Input date that determine the year and month of the date to be returned.</param>
    ''' <param name="Weekdayrecurrence">The weekday recurrence value.</param>
    ''' <param name="Nth">Nth number value.</param>
    ''' <returns>A date.</returns>
    ''' <remarks>This function is used to determine dates that are days of particular days of the months such as 3th Sunday of the month, etc...</remarks>
    Public Shared Function FindNthWeekday(ByVal vd As DateTime, ByVal Weekdayrecurrence As Tellenia.Stdlw.Recurrences.RecurrenceWeekday, ByVal Nth As Integer) As DateTime
        ' For WorkDay or WeekendDay every day in the group counts, so Nth 3 with WorkDay gives the
        ' third Monday-to-Friday day scanned.
        Dim lobdt As ISet(Of DayOfWeek) = GetWeekdays(Weekdayrecurrence)
        Dim lcbdtd As Nullable(Of DateTime) = Nothing
        ' ld counts the matching days seen so far, and lcbdtd keeps the latest of them.
        Dim ld As Integer = 0
        Dim t As DateTime = DateCalc.i(vd)
        Do
            If lobdt.Contains(t.DayOfWeek) Then
                ld += 1
                lcbdtd = t
            End If
            ' The ld <> 0 test stops Nth 0 from returning the first scanned day when that day does
            ' not match.
            If ld = Nth AndAlso ld <> 0 Then Return t
            t = t.AddDays(1)
            ' The scan stops as soon as the next date would be a day 1, so it never crosses into
            ' the following month.
            If t.Day = 1 Then Exit Do
        Loop
        ' Reached when Nth is 0, negative, or larger than the number of matches, for example Nth 5
        ' for Mondays in a month with four.
        Logger.p(Nth = 0, StringTable.a(288642) & Nth.ToString)

        ' A scan with no matching day throws. Otherwise the last match is returned, so a too-large
        ' Nth gives the last such weekday scanned.
        If Not lcbdtd.HasValue Then Throw New InvalidOperationException(StringTable.a(288679))
        Return lcbdtd.Value
    End Function

    ''' <summary>
    ''' Returns a date.
    ''' </summary>
    ''' <param name="vd">The date that represents the year with which the date will be returned.</param>
    ''' <param name="RecurrenceMonth">Input recurrence month to extract the date from.</param>
    ''' <param name="Weekdayrecurrence">Input recurrence weekday to extract the date from.</param>
    ''' <param name="Nth">The nth returned result to return.</param>
    ''' <returns>A date.</returns>
    ''' <remarks>This function returns the date of the Nth weekdayrecurrence that is in a particular RecurrenceMonth.</remarks>
    Public Shared Function FindNthWeekdayOfMonth(ByVal vd As DateTime, ByVal RecurrenceMonth As Tellenia.Stdlw.Recurrences.RecurrenceMonth, ByVal Weekdayrecurrence As Tellenia.Stdlw.Recurrences.RecurrenceWeekday, ByVal Nth As Integer) As DateTime
        ' Shifting by the month difference keeps vd's year: vd in month 10 with March gives
        ' AddMonths(3 - 10 = -7). AddMonths clamps the day, so day 31 moved into a 30-day month
        ' becomes day 30.
        Return FindNthWeekday(vd.AddMonths(RecurrenceMonthValueToMonthNumber(RecurrenceMonth) - vd.Month), Weekdayrecurrence, Nth)
    End Function

    ''' <summary>
    ''' Returns the days in a given month.
    ''' </summary>
    ''' <param name="vl">The given year.</param>
    ''' <param name="vm">The given RecurrenceMonth.</param>
    ''' <returns>An integer number that represents the days in the month.</returns>
    ''' <remarks>Notice Feb. can end up having 29 days, if the delivery is done on Leap years.</remarks>
    Public Shared Function GetDaysInMonth(ByVal vl As Integer, ByVal vm As Tellenia.Stdlw.Recurrences.RecurrenceMonth) As Integer
        ' The year must be 1 to 9999 or DaysInMonth throws. February gives 29 in leap years.
        Return Date.DaysInMonth(vl, RecurrenceMonthValueToMonthNumber(vm))
    End Function

    ''' <summary>
    ''' Returns the date of the given day in the month provided, in the year of the given date.
    ''' </summary>
    ''' <param name="vd">The date of the year that will provide the year.</param>
    ''' <param name="vm">The recurrencemonth of the year.</param>
    ''' <param name="vday">The number of the day of the month; when out of range, the last day of the month is used.</param>
    ''' <returns>A DateTime type that represents the date in the month.</returns>
    Public Shared Function GetDayOfMonthDate(ByVal vd As DateTime, ByVal vm As Tellenia.Stdlw.Recurrences.RecurrenceMonth, ByVal vday As Integer) As DateTime
        Logger.p(0 <= vday And vday <= 31, StringTable.a(288716) & vday.ToString)

        ' Moves back to day 1 of vd's year and keeps the time of day: DayOfYear 45 gives
        ' AddDays(-44).
        Dim ddt As DateTime = vd.AddDays(-vd.DayOfYear + 1)
        ' Starting from day 1 of the year, adding month - 1 lands on day 1 of the requested month.
        Dim dd As DateTime = ddt.AddMonths(RecurrenceMonthValueToMonthNumber(vm) - 1)
        Dim dil As Integer = System.DateTime.DaysInMonth(dd.Year, dd.Month)
        ' A vday of 0 or less, or past the month's length, becomes the last day. For example, 31
        ' in a 30-day month gives 30, and 0 also gives the last day, not the first.
        If Not (0 < vday And dil >= vday) Then vday = dil
        ' Day 1 plus vday - 1 days, so vday 15 adds 14.
        Return dd.AddDays(vday - 1)
    End Function

#End Region

#Region "Convert To String"
    ''' <summary>
    ''' Returns the label with the date text of the given date.
    ''' </summary>
    Public Shared Function FormatDateWithLabel(ByVal EndDate As Date, ByVal rmsg As String) As String
        ' Start and end are the same date, so the label shows that date and the day after it.
        Return FormatDateRange(EndDate, EndDate, rmsg)
    End Function

    ''' <summary>
    ''' Returns the label with the date texts of the start and of the day after the end of a period.
    ''' </summary>
    ''' <remarks>If the end is before the start, the two dates are swapped.</remarks>
    Public Shared Function FormatDateRange(ByVal vs As DateTime, ByVal vw As DateTime, ByVal rmsg As String) As String
        ' Reversed dates are logged and swapped instead of rejected.
        If vw < vs Then
            Logger.o(StringTable.a(288746), Nothing)
            Dim swap As DateTime = vs
            vs = vw
            vw = swap
        End If
        ' The second date shown is the day after the end, so a one-day period shows vs and vs + 1
        ' day. An end of DateTime.MaxValue makes AddDays(1) throw.
        Return String.Format(StringTable.a(288276), rmsg, FormatShortDateText(vs), FormatShortDateText(vw.AddDays(1)))
    End Function

#End Region

#End Region

#Region "Conversione Data a Stringa"

    ''' <summary>
    ''' Return the RemindedOn string.
    ''' </summary>
    ''' <param name="Field">The date; the day after it is shown.</param>
    ''' <param name="Messaggio">The message put before the date.</param>
    Public Shared Function FormatPeriodLabel(ByVal Field As DateTime, ByVal Messaggio As String, isFalseTrue As Boolean) As String
        ' The text shows the day after Field, not Field itself.
        Dim lcmyDate As String = FormatShortDateText(Field.AddDays(1))

        ' isFalseTrue only chooses which of two templates wraps the same message and date.
        If Not isFalseTrue Then Return String.Format(StringTable.a(288289), Messaggio, lcmyDate)

        Return String.Format(StringTable.a(288309), Messaggio, lcmyDate)
    End Function

    ''' <summary>
    ''' Return the date label used in various views related to reminders
    ''' </summary>
    ''' <param name="Field">The field where the date is stored</param>
    ''' <returns>The message together with the date text.</returns>
    Public Shared Function FormatDateLabel(ByVal Field As DateTime, ByVal Messaggio As String) As String
        Dim args As String = FormatShortDateText(Field)
        Return String.Format(StringTable.a(288323), Messaggio, args)
    End Function

    ''' <summary>
    ''' Returns the string that is used to signal until when a reminder must be extended.
    ''' </summary>
    ''' <param name="Field">The end date that the next ending reminder must be set to.</param>
    ''' <remarks>
    ''' This is like: FormatPeriodLabel(field.AddDays(-1), Messaggio, True)
    ''' </remarks>
    Public Shared Function FormatPreviousPeriodLabel(ByVal Field As DateTime, ByVal Messaggio As String) As String
        ' The -1 here and the +1 in FormatPeriodLabel cancel out, so the label shows Field's own
        ' date with the second template.
        Return FormatPeriodLabel(Field.AddDays(-1), Messaggio, True)
    End Function
#End Region

#Region "Strings"

#Region "Label text"
    ''' <summary>
    ''' Setta lo state della label e delle eventuali label dza controllare.
    ''' </summary>
    ''' <param name="dtpTimeBox">dtp da cui leggere la dtp per aggiornare form e cfrm</param>
    Public Shared Sub RefreshDateLabelFromPicker(ByVal labelToRefresh As Label, ByVal whattypeoftextwoulditbe As eRefreshDateLabelStringTypes, ByVal dtpTimeBox As DateTimePicker)
        ArgumentGuard.c(dtpTimeBox, StringTable.a(288380))
        RefreshDateLabelAt(labelToRefresh, whattypeoftextwoulditbe, dtpTimeBox.Value)
    End Sub

    ''' <summary>
    ''' Setta lo state della label e delle eventuali label dza controllare.
    ''' </summary>
    ''' <param name="dtpTimeBox">data per aggiornare la label</param>
    Public Shared Sub RefreshDateLabelAt(ByVal labelToRefresh As Label, ByVal whattypeoftextwoulditbe As eRefreshDateLabelStringTypes, ByVal dtpTimeBox As Date)
        ArgumentGuard.c(labelToRefresh, StringTable.a(288361))
        labelToRefresh.Text = GetRelativeDateText(dtpTimeBox, whattypeoftextwoulditbe)
    End Sub

    ''' <summary>
    ''' Returns the text that describes how far the given date is from today.
    ''' </summary>
    Public Shared Function GetRelativeDateText(ByVal vedatetime As DateTime, ElementStringType As eRefreshDateLabelStringTypes) As String
        Dim DateVal As Date = Date.Today
        ' The time of day is dropped, so only calendar days count.
        Dim DateInput As New Date(vedatetime.Year, vedatetime.Month, vedatetime.Day)
        ' Gives whole days from today to the input: positive is the future, 0 is today and
        ' negative is the past. Tomorrow at any hour gives 1.
        Dim lglng_result As Long = DateDiff(Microsoft.VisualBasic.DateInterval.Day, DateVal, DateInput)
        ' For every type except Ago, a past date returns one fixed text before the Select, so
        ' those branches only ever see 0 or more.
        Dim lcb_isDateOverToday As Boolean = lglng_result < 0L And Not ElementStringType = eRefreshDateLabelStringTypes.Ago

        If lcb_isDateOverToday Then Return StringTable.a(43227)

        Select Case ElementStringType
            Case eRefreshDateLabelStringTypes.DaysLeft
                Select Case lglng_result
                    Case 0L
                        Return StringTable.a(43204)
                    Case 1L
                        Return StringTable.a(43253)
                End Select
                ' DaysLeft puts the count first with only a suffix, unlike the other types.
                Return lglng_result.ToString & StringTable.a(100470)
            Case eRefreshDateLabelStringTypes.InDays
                Select Case lglng_result
                    Case 0L
                        Return StringTable.a(43204)
                    Case 1L
                        Return StringTable.a(43253)
                End Select
                Return StringTable.a(252061) & lglng_result.ToString & StringTable.a(196410)
            Case eRefreshDateLabelStringTypes.StartingInDays
                Select Case lglng_result
                    Case 0L
                        Return StringTable.a(288410)
                    Case 1L
                        Return StringTable.a(288405)
                End Select
                Return StringTable.a(288443) & lglng_result.ToString & StringTable.a(196410)
            Case eRefreshDateLabelStringTypes.EndingInDays
                Select Case lglng_result
                    Case 0L
                        Return StringTable.a(288436)
                    Case 1L
                        Return StringTable.a(288466)
                End Select
                Return StringTable.a(288450) & lglng_result.ToString & StringTable.a(196410)
            Case eRefreshDateLabelStringTypes.Ago
                ' Ago is the only type that handles past dates. -1 has its own text, and for lower
                ' values the sign is flipped, so -5 shows 5 followed by the suffix.
                If lglng_result = -1L Then
                    Return StringTable.a(43911)
                ElseIf lglng_result < 0L Then
                    Return (0L - lglng_result).ToString & StringTable.a(288505)
                End If
                ' A future date with Ago falls back to the same texts as InDays.
                Select Case lglng_result
                    Case 0L
                        Return StringTable.a(43204)
                    Case 1L
                        Return StringTable.a(43253)
                End Select
                Return StringTable.a(252061) & lglng_result.ToString & StringTable.a(196410)
            Case eRefreshDateLabelStringTypes.RemindedOn
                Select Case lglng_result
                    Case 0L : Return StringTable.a(288503)
                    Case 1L : Return StringTable.a(289078)
                End Select
                Return StringTable.a(289104) & lglng_result.ToString & StringTable.a(196410)
            Case eRefreshDateLabelStringTypes.ForDays
                ' Past dates never get this far, so only 0 (today) reaches this test.
                If lglng_result <= 0L Then Return StringTable.a(289145)

                Select Case lglng_result
                    Case 1L : Return StringTable.a(43253)
                    Case Else : Return StringTable.a(61141) & lglng_result.ToString & StringTable.a(196410)
                End Select
            Case eRefreshDateLabelStringTypes.FromNow
                ' As above, only 0 reaches this test, and it gives the today text.
                If lglng_result <= 0L Then
                    Return StringTable.a(43204)
                Else
                    Select Case lglng_result
                        Case 1L : Return StringTable.a(43253)
                        Case Else : Return lglng_result.ToString & StringTable.a(289140)
                    End Select
                End If
            ' Values outside the enum, possible through the Byte base, give an empty string.
            Case Else : Return ""
        End Select
    End Function

#End Region

#Region "Month Text"
    ''' <summary>
    ''' Returns the month requested as input.
    ''' </summary>
    ''' <param name="ci">The number of the month as input.</param>
    ''' <returns>The name of the month.</returns>
    Public Shared Function GetMonthName(ByVal ci As Integer) As String
        Select Case ci
            Case 1 : Return StringTable.a(116947)
            Case 2 : Return StringTable.a(116939)
            Case 3 : Return StringTable.a(116928)
            Case 4 : Return StringTable.a(116986)
            Case 5 : Return StringTable.a(116988)
            Case 6 : Return StringTable.a(116976)
            Case 7 : Return StringTable.a(116981)
            Case 8 : Return StringTable.a(116974)
            Case 9 : Return StringTable.a(116961)
            Case 10 : Return StringTable.a(117535)
            Case 11 : Return StringTable.a(117527)
            ' Any value other than 1 to 11, including 0 and 13, returns the same text as 12.
            Case Else : Return StringTable.a(117516)
        End Select
    End Function

    ''' <summary>
    ''' Returns the months in text format.
    ''' </summary>
    ''' <param name="vrm">The recurrence Enum value for month.</param>
    ''' <returns>The name of the month.</returns>
    ''' <remarks>Returns the month from a recurrence month.</remarks>
    Public Shared Function GetMonthNameOf(ByVal vrm As Tellenia.Stdlw.Recurrences.RecurrenceMonth) As String
        Return GetMonthName(RecurrenceMonthValueToMonthNumber(vrm))
    End Function

#End Region

#Region "Date and time pre-format string"
    ''' <summary>
    ''' Returns the current date as a short date string.
    ''' </summary>
    Public Shared Function GetTodayShortDate() As String
        Return DateTime.Now.ToShortDateString
    End Function

    ''' <summary>
    ''' Returns the current date as a long date string.
    ''' </summary>
    Public Shared Function GetTodayLongDate() As String
        Return DateTime.Now.ToLongDateString
    End Function

    ''' <summary>
    ''' Returns the current time as a long time string.
    ''' </summary>
    Public Shared Function GetNowLongTime() As String
        Return DateTime.Now.ToLongTimeString
    End Function

    ''' <summary>
    ''' Returns the current short date followed by the long time.
    ''' </summary>
    Public Shared Function GetNowShortDateTime() As String
        Return DateTime.Now.ToShortDateString & StringTable.a(38881) & DateTime.Now.ToLongTimeString
    End Function

    ''' <summary>
    ''' Returns the current long date followed by the long time.
    ''' </summary>
    Public Shared Function GetNowLongDateTime() As String
        Return DateTime.Now.ToLongDateString & StringTable.a(38881) & DateTime.Now.ToLongTimeString
    End Function

    ''' <summary>
    ''' Returns the Date and time in string format from a nullable datetime.
    ''' </summary>
    ''' <param name="vn">Nullable datetime.</param>
    ''' <returns>A string converted from a nullable datetime.</returns>
    Public Shared Function FormatOptionalDate(ByVal vn As Nullable(Of DateTime)) As String
        ' A missing date gives a fixed placeholder instead of a formatted value.
        If Not vn.HasValue Then Return StringTable.a(289127)

        Return Format(vn, DateFormats.a())
    End Function
#End Region

#Region "Pending Recurrences string and text"
    ''' <summary>
    ''' Returns A string with the arrays of days to display in the Textbox recurrences. 1-5 means from the first to the fifth, 2-6 means from the 2nd to the 6th.
    ''' </summary>
    ''' <param name="vs">String to be converted.</param>
    ''' <returns>The string converted in the format "X-Y" for a list of numbers.</returns>
    ''' <remarks>Note that Text as sent by the DB should be in the form of X;Y with X and Y being numbers.
    ''' When entered in the TextBox, ;-separated numbers are transormed into a string of the type X-Y instead of X,Y so that less characters are used.
    ''' </remarks>
    Public Shared Function FormatDaysList(ByVal vs As String) As String
        ' When TextHelper.a(vs) is true, the fixed text is returned before any number is parsed.
        If TextHelper.a(vs) Then Return StringTable.a(249498)

        Dim ls As New StringBuilder

        Dim ldcmf As Boolean
        Dim lci As Integer = 0
        Dim ltusa As Integer = 0
        Dim cfs As Integer
        Dim lcba As Boolean()

        ' An upper bound of 31 gives indexes 0 to 31, one per day number. Index 0 is accepted but
        ' never scanned, because the loop below starts at 1.
        lcba = New Boolean(31) {}
        For Each cb As Boolean In lcba : cb = False : Next

        ' Each ;-separated item must be an integer from 0 to 31. An empty item, such as one after
        ' a trailing ;, makes CInt throw, and a number outside that range throws
        ' IndexOutOfRangeException. Duplicates and order do not matter.
        For Each cf As String In vs.Split(";"c) : lcba(CInt(cf)) = True : Next

        ldcmf = False
        ' Walks days 1 to 31 collecting runs of set days, so 1;2;3;5 gives the run 1 to 3 and then
        ' 5.
        For cfs = 1 To UBound(lcba)
            If lcba(cfs) Then
                If lci = 0 Then
                    lci = cfs
                    ltusa = cfs
                Else
                    ltusa = cfs
                End If
            Else
                If lci > 0 Then
                    ' A run ends at the first unset day and is written out before the next run
                    ' starts.
                    CheckAndAddPeriod(ltusa, lci, cfs, ls) : lci = 0
                End If
                ' Set as soon as any of days 1 to 31 is missing. When all 31 are present, the
                ' built text is replaced by one fixed text at the end.
                ldcmf = True
            End If
        Next
        ' Closes a run that reaches day 31; cfs is 32 here after the loop.
        If lci > 0 Then CheckAndAddPeriod(ltusa, lci, cfs, ls)

        If Not ldcmf Then ls = New StringBuilder(StringTable.a(289181))
        Return ls.ToString
    End Function

    ''' <summary>
    ''' Appends a period of consecutive numbers, or a single number, to the string builder.
    ''' </summary>
    ''' <param name="tot">Last number of the period.</param>
    ''' <param name="LastIntFrom">First number of the period.</param>
    ''' <param name="LastIntUpto">Last non period.</param>
    ''' <param name="strb">String builder for this.</param>
    Private Shared Sub CheckAndAddPeriod(ByVal tot As Integer, ByVal LastIntFrom As Integer, ByVal LastIntUpto As Integer, ByVal strb As StringBuilder)
        ' ldi is the run length minus one. A run from 1 to 3 gives 2 and a range entry, and a run
        ' from 5 to 5 gives 0 and a single number.
        Dim ldi As Integer = tot - LastIntFrom

        Dim i As Integer = 1
        If ldi >= i Then
            ' The first entry gets the leading prefix and later entries get the separator, so the
            ' prefix appears only once, at the start.
            If strb.Length = 0 Then strb.Append(StringTable.a(289157) & LastIntFrom.ToString & StringTable.a(14296) & tot.ToString) Else strb.Append(StringTable.a(38881) & LastIntFrom.ToString & StringTable.a(14296) & tot.ToString)
        Else
            If strb.Length = 0 Then
                strb.Append(StringTable.a(289157) & LastIntFrom.ToString)
            Else
                strb.Append(StringTable.a(38881) & LastIntFrom.ToString)
            End If
        End If
    End Sub
#End Region

#End Region
End Class
#End Region
