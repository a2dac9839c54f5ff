Imports System.Text.RegularExpressions
Imports Tellenia.Stdlw
Imports Tellenia.Stdlw.Filters
Imports Tellenia.Stdlw.Licensing
Imports Tellenia.Stdlw.Recurrences

''' <summary>
''' Which features, task columns and product name the edition in force has. The edition follows
''' the license (AppContext2.Session.Edition): a registered copy runs as the edition of its
''' product, a copy without a license as the unregistered edition, Lite, which has only the
''' features listed in LiteFeatures. Every other edition
''' has all features, except that the editions of the STDL line are no longer offered the upgrade
''' to STDL. Reached as
''' AppServices.FeatureManager.
''' </summary>
Friend NotInheritable Class FeatureManager

#Region " Editions "

	''' <summary>The features of the unregistered edition, Lite.</summary>
	Private Shared ReadOnly LiteFeatures As New HashSet(Of eFeature) From {
		eFeature.Tree, eFeature.TaskManagement, eFeature.Notes, eFeature.InfoPanel, eFeature.MainToolbar,
		eFeature.ClosingConfirmationWindow, eFeature.MultiLineItems, eFeature.Subtasks, eFeature.Reminders,
		eFeature.Recurrence, eFeature.ViewMode, eFeature.SmallCalendarPanel, eFeature.SmallCalendarPanelCollapsible,
		eFeature.ManagePriorities, eFeature.ManageTypes, eFeature.ManageStatuses, eFeature.ManageContexts,
		eFeature.PrintOrExportSingleTask, eFeature.MemoIndicators, eFeature.CheckForUpdates,
		eFeature.QuickStartGuide, eFeature.HelpFile, eFeature.Licensing, eFeature.UpgradableToSTDL}

	''' <summary>Whether the edition has the feature.</summary>
	Private Shared Function EditionHas(ByVal edition As StdlEdition, ByVal feature As eFeature) As Boolean
		If edition = StdlEdition.Lite Then Return LiteFeatures.Contains(feature)
		If feature = eFeature.UpgradableToSTDL Then Return Not IsStdlLine(edition)
		Return True
	End Function

	''' <summary>The paid editions of STDL.</summary>
	Private Shared Function IsStdlLine(ByVal edition As StdlEdition) As Boolean
		Return edition = StdlEdition.Home OrElse edition = StdlEdition.Professional OrElse edition = StdlEdition.Ultimate
	End Function

	Private ReadOnly Property Edition As StdlEdition
		Get
			Return AppContext2.Session.Edition
		End Get
	End Property

	''' <summary>
	''' The edition of a license's product code: the code names the edition (Home, Professional,
	''' TaskListGuru, ...). A code that names none gives the unregistered edition, Lite.
	''' </summary>
	Public Function a(ByVal product As String) As StdlEdition
		Dim result As StdlEdition
		If Not String.IsNullOrEmpty(product) AndAlso Not IsNumeric(product) AndAlso [Enum].TryParse(product, True, result) Then Return result
		Return StdlEdition.Lite
	End Function

#End Region

#Region " Features "

	''' <summary>True when the edition in force has the feature.</summary>
	Public Function HasFeature(ByVal feature As eFeature) As Boolean
		Return EditionHas(Me.Edition, feature)
	End Function

	''' <summary>The same as HasFeature.</summary>
	Public Function IsFeatureAvailable(ByVal feature As eFeature) As Boolean
		Return Me.HasFeature(feature)
	End Function

	''' <summary>The same as HasFeature.</summary>
	Public Function av(ByVal feature As eFeature) As Boolean
		Return Me.HasFeature(feature)
	End Function

	''' <summary>The same as HasFeature.</summary>
	Public Function checkFeatureAvailability(ByVal feature As eFeature) As Boolean
		Return Me.HasFeature(feature)
	End Function

	''' <summary>The same as HasFeature: the license in force activates the features of its edition.</summary>
	Public Function IsActivated(ByVal feature As eFeature) As Boolean
		Return Me.HasFeature(feature)
	End Function

	''' <summary>The same as HasFeature: the edition already follows the license in force.</summary>
	Public Function IsFeatureEffectivelyAvailable(ByVal feature As eFeature) As Boolean
		Return Me.HasFeature(feature)
	End Function

	''' <summary>The same as HasFeature: the edition already follows the license in force.</summary>
	Public Function IsFeatureEffectivelyAllowed(ByVal feature As eFeature) As Boolean
		Return Me.HasFeature(feature)
	End Function

	''' <summary>The same as HasFeature: the edition already follows the license in force.</summary>
	Public Function IsEffectiveFeatureAllowed(ByVal feature As eFeature) As Boolean
		Return Me.HasFeature(feature)
	End Function

	''' <summary>True when the license in force permits the feature (the same as HasFeature).</summary>
	Public Function VerifyPermissions(ByVal feature As eFeature) As Boolean
		Return Me.HasFeature(feature)
	End Function

	''' <summary>True when the feature needs a higher edition than the one in force ("no access").</summary>
	Public Function ax(ByVal feature As eFeature) As Boolean
		Return Not Me.HasFeature(feature)
	End Function

	''' <summary>
	''' True when the edition in force lacks the feature and the highest edition of STDL,
	''' Ultimate, has it, so buying an upgrade brings it.
	''' </summary>
	Public Function IsFeatureUpgradable(ByVal feature As eFeature) As Boolean
		Return Not Me.HasFeature(feature) AndAlso EditionHas(StdlEdition.Ultimate, feature)
	End Function

	''' <summary>True when the feature shows in the program: the edition has it, or an upgrade would bring it.</summary>
	Public Function IsFeatureVisible(ByVal feature As eFeature) As Boolean
		Return Me.HasFeature(feature) OrElse Me.IsFeatureUpgradable(feature)
	End Function

	''' <summary>
	''' True when links to tasks (permalinks) can be given: they point into the sync service, so
	''' the edition must have Sync and a user must be signed in to it.
	''' </summary>
	Public Function bo() As Boolean
		Return Me.HasFeature(eFeature.Sync) AndAlso AppContext3.Instance.Sync.User IsNot Nothing
	End Function

#End Region

#Region " Columns "

	''' <summary>
	''' True when the edition in force has the feature the task column belongs to: the time
	''' columns belong to TimeTracking, the list columns (priority, type, status, context, assigned
	''' to) to the feature that manages their list, every other column to TaskManagement. The column
	''' is a TaskColumns.eColumns value.
	''' </summary>
	Public Function IsColumnAvailable(ByVal column As [Enum]) As Boolean
		Return Me.HasFeature(ColumnFeature(column))
	End Function

	''' <summary>The same as IsColumnAvailable: the edition already follows the license in force.</summary>
	Public Function IsEffectiveColumnAllowed(ByVal column As [Enum]) As Boolean
		Return Me.IsColumnAvailable(column)
	End Function

	Private Shared Function ColumnFeature(ByVal column As [Enum]) As eFeature
		Select Case column.ToString()
			Case "TimeEstimate", "TimeSpent", "TimeLeft" : Return eFeature.TimeTracking
			Case "Priority" : Return eFeature.ManagePriorities
			Case "Type" : Return eFeature.ManageTypes
			Case "Status" : Return eFeature.ManageStatuses
			Case "Context" : Return eFeature.ManageContexts
			Case "AssignedTo" : Return eFeature.ManageContacts
			Case Else : Return eFeature.TaskManagement
		End Select
	End Function

#End Region

#Region " Product "

	''' <summary>The places in a name where a small letter meets a capital: where its words meet.</summary>
	Private Shared ReadOnly WordBreaks As New Regex("(?<=[a-z])(?=[A-Z])")

	''' <summary>
	''' The name of the product in force: "STDL" for the STDL editions, followed by the edition
	''' when withEdition is True; for the other editions the edition's own name, in words. With
	''' withVersion the program's version (major.minor) follows.
	''' </summary>
	Public Function GetProductName(ByVal withEdition As Boolean, ByVal withVersion As Boolean) As String
		Dim current As StdlEdition = Me.Edition
		Dim name As String
		If current = StdlEdition.Lite OrElse IsStdlLine(current) Then
			name = "STDL" & If(withEdition, " " & current.ToString(), "")
		Else
			name = WordBreaks.Replace(current.ToString(), " ")
		End If
		If withVersion Then
			Dim version As Version = GetType(FeatureManager).Assembly.GetName().Version
			name &= " " & version.ToString(2)
		End If
		Return name
	End Function

	''' <summary>The same as GetProductName.</summary>
	Public Function j(ByVal withEdition As Boolean, ByVal withVersion As Boolean) As String
		Return Me.GetProductName(withEdition, withVersion)
	End Function

	''' <summary>The same as GetProductName.</summary>
	Public Function FullName(ByVal withEdition As Boolean, ByVal withVersion As Boolean) As String
		Return Me.GetProductName(withEdition, withVersion)
	End Function

	''' <summary>The program's icon: a blank placeholder, as the art is not in the project.</summary>
	Public ReadOnly Property FeatureIcon As Icon
		Get
			Return BlankIcon(32)
		End Get
	End Property

	''' <summary>The notification-area icon: a blank placeholder, as the art is not in the project.</summary>
	Public ReadOnly Property SysTrayIcon As Icon
		Get
			Return BlankIcon(16)
		End Get
	End Property

	Private Shared Function BlankIcon(ByVal size As Integer) As Icon
		Using picture As New Bitmap(size, size)
			Return Icon.FromHandle(picture.GetHicon())
		End Using
	End Function

#End Region

#Region " Purchase "

	''' <summary>The maker's web site, where licenses and upgrades are bought.</summary>
	Private Const PurchaseUrl As String = "http://www.vendor.example"

	''' <summary>
	''' Opens the maker's web site to buy a license or an upgrade. The result of a code check and
	''' the typed code, when the caller has them, only tell why the user is sent there.
	''' </summary>
	Public Sub Purchase(ByVal result As ActivationResult?, ByVal code As String)
		EmailUtil.OpenUrl(PurchaseUrl)
	End Sub

	''' <summary>The same as Purchase.</summary>
	Public Sub ad(ByVal result As ActivationResult?, ByVal code As String)
		Me.Purchase(result, code)
	End Sub

	''' <summary>
	''' Tells the user that the feature needs a higher edition and, if the user wishes, opens the
	''' purchase page.
	''' </summary>
	Public Sub bd(ByVal owner As IWin32Window, ByVal feature As eFeature)
		Dim featureName As String = WordBreaks.Replace(feature.ToString(), " ")
		Dim text As String = featureName & " is not part of " & Me.GetProductName(True, False) & "." & vbCrLf & vbCrLf &
			"Would you like to purchase an upgrade now?"
		If MessageBox.Show(owner, text, Me.GetProductName(False, False), MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
			Me.Purchase(Nothing, Nothing)
		End If
	End Sub

#End Region

#Region " Settings the license bears on "

	Private Const FilteringModeKey As String = "MainCalendarPanel.FilteringMode"
	Private Const FilteringEnabledKey As String = "MainCalendarPanel.IsFilteringEnabled"
	Private Const RecurrenceSetDueDateKey As String = "Options.Recurrence.SetDueDate"
	Private Const AutoArchiveEnabledKey As String = "Options.TaskView.AutoArchiveEnabled"

	''' <summary>Which dates the small calendar's day selection filters tasks by, as chosen; DueDate until chosen.</summary>
	Public Property SettingsMainCalendarPanelFilteringMode As NavigatorFilteringMode
		Get
			If Not AppContext.Settings.Store.Contains(FilteringModeKey) Then Return NavigatorFilteringMode.DueDate
			Return AppContext.Settings.Store.GetValue(Of NavigatorFilteringMode)(FilteringModeKey, False)
		End Get
		Set(ByVal value As NavigatorFilteringMode)
			AppContext.Settings.Store.SetValue(Of NavigatorFilteringMode)(FilteringModeKey, value, False)
		End Set
	End Property

	''' <summary>
	''' The filtering mode in force: the chosen one where the edition has
	''' SmallCalendarModesOtherThanDueDateSupported, otherwise DueDate.
	''' </summary>
	Public ReadOnly Property SettingsMainCalendarPanelFilteringModeEffective As NavigatorFilteringMode
		Get
			If Not Me.HasFeature(eFeature.SmallCalendarModesOtherThanDueDateSupported) Then Return NavigatorFilteringMode.DueDate
			Return Me.SettingsMainCalendarPanelFilteringMode
		End Get
	End Property

	''' <summary>Whether selecting days in the small calendar filters the tasks; True until changed.</summary>
	Public Property SettingsMainCalendarPanelIsFilteringEnabled As Boolean
		Get
			If Not AppContext.Settings.Store.Contains(FilteringEnabledKey) Then Return True
			Return AppContext.Settings.Store.GetValue(Of Boolean)(FilteringEnabledKey, False)
		End Get
		Set(ByVal value As Boolean)
			AppContext.Settings.Store.SetValue(Of Boolean)(FilteringEnabledKey, value, False)
		End Set
	End Property

	''' <summary>How the due date of a recurring task is set when it recurs.</summary>
	Public Property SettingsOptionsRecurrenceSetDueDate As RecurrenceDueDateMode
		Get
			Return AppContext.Settings.Store.GetValue(Of RecurrenceDueDateMode)(RecurrenceSetDueDateKey, False)
		End Get
		Set(ByVal value As RecurrenceDueDateMode)
			AppContext.Settings.Store.SetValue(Of RecurrenceDueDateMode)(RecurrenceSetDueDateKey, value, False)
		End Set
	End Property

	''' <summary>
	''' Whether done tasks are archived on their own. Reads False where the edition lacks
	''' AutoArchive, whatever was chosen.
	''' </summary>
	Public Property SettingsOptionsTaskViewAutoArchiveEnabled As Boolean
		Get
			Return Me.HasFeature(eFeature.AutoArchive) AndAlso AppContext.Settings.Store.GetValue(Of Boolean)(AutoArchiveEnabledKey, False)
		End Get
		Set(ByVal value As Boolean)
			AppContext.Settings.Store.SetValue(Of Boolean)(AutoArchiveEnabledKey, value, False)
		End Set
	End Property

#End Region

End Class
