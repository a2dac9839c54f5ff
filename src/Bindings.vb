' Exposes display, coloring, scheduler, scale and due-date rollover options as typed properties
' and change events over the shared AppContext.Settings.Store. No class here holds a value of its
' own. Each getter calls Store.GetValue, each setter calls Store.SetValue, and each event's
' AddHandler and RemoveHandler pass the subscriber to Store.AddChangedHandler or
' RemoveChangedHandler, resolving the key through StringTable.GetString with a fixed id on every
' call. DisplaySettings and RolloverSettings build their child objects in their constructors, so
' each whole tree exists once a root is constructed. A property and its event share one key id and
' one generic type, and must be changed together.
Imports System.ComponentModel
Imports System.Drawing
Imports Tellenia
Imports Tellenia.Stdlw.Tasks.UI

''' <summary>
''' Root of the display settings tree. EditorBrowsable Never keeps it out of IntelliSense listings,
''' and Friend keeps it inside this assembly. Its members only pass values through to the shared
''' store. Two instances therefore read and write the same stored values rather than separate
''' copies, and subscribing through either one registers under the same key.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class DisplaySettings
    Inherits SettingsBase2
    ' this is a singleton w/o any parent
    Public ReadOnly Coloring As ColoringSettings
    ''' <summary>
    ''' Gives access to the scheduler options and, through its Scales field, to the scale settings
    ''' below them. Like Coloring, it is fixed once the constructor has run.
    ''' </summary>
    Public ReadOnly Scheduler As SchedulerSettings

    ''' <summary>
    ''' Builds both children eagerly, so Coloring and Scheduler are never Nothing for callers.
    ''' Constructing SchedulerSettings in turn builds SchedulerScales and its five children, so one
    ''' call here creates the whole display tree of nine objects.
    ''' </summary>
    Public Sub New()
        Me.Coloring = New ColoringSettings()
        Me.Scheduler = New SchedulerSettings()
    End Sub

    ''' <summary>
    ''' Every property follows this shape. The getter and setter look up the store key by calling
    ''' StringTable.GetString with a fixed id on each access, and nothing is cached, so a value
    ''' written elsewhere under the same key is seen on the next read. FontNameChanged uses the same
    ''' id. If the id changes here but not there, subscribers would listen to a different key from
    ''' the one this property writes.
    ''' </summary>
    Public Property FontName() As String
        Get
            ' Returns whatever the store yields for this key as a String. No default, trimming or
            ' validation is applied in this class, so callers must handle an empty name or Nothing
            ' themselves.
            Return AppContext.Settings.Store.GetValue(Of String)(StringTable.GetString(26928), False)
        End Get
        Set(ByVal value As String)
            ' Writes the value unchanged. An empty string or Nothing goes straight to the store.
            AppContext.Settings.Store.SetValue(Of String)(StringTable.GetString(26928), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Stored as Single with no range check here, so a size of 0 or a negative size is written as
    ''' given. The type argument must stay Single in the getter, the setter and FontSizeChanged, so
    ''' that all three address the value the same way.
    ''' </summary>
    Public Property FontSize() As Single
        Get
            Return AppContext.Settings.Store.GetValue(Of Single)(StringTable.GetString(26961), False)
        End Get
        Set(ByVal value As Single)
            AppContext.Settings.Store.SetValue(Of Single)(StringTable.GetString(26961), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Color is a structure, so this getter never returns Nothing. Color.Empty can still be written
    ''' and read back, because no check is made here.
    ''' </summary>
    Public Property ForeColor() As Color
        Get
            Return AppContext.Settings.Store.GetValue(Of Color)(StringTable.GetString(27007), False)
        End Get
        Set(ByVal value As Color)
            AppContext.Settings.Store.SetValue(Of Color)(StringTable.GetString(27007), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Uses a separate key from ForeColor. Nothing here stops the two colors from being set to the
    ''' same value.
    ''' </summary>
    Public Property BackColor() As Color
        Get
            Return AppContext.Settings.Store.GetValue(Of Color)(StringTable.GetString(27034), False)
        End Get
        Set(ByVal value As Color)
            AppContext.Settings.Store.SetValue(Of Color)(StringTable.GetString(27034), value, False)
        End Set
    End Property

    ''' <summary>
    ''' This color and the PercentDoneColorUsed flag below are independent keys. Writing the color
    ''' never switches the flag on, and switching the flag off leaves the stored color in place.
    ''' </summary>
    Public Property PercentDoneColor() As Color
        Get
            Return AppContext.Settings.Store.GetValue(Of Color)(StringTable.GetString(27009), False)
        End Get
        Set(ByVal value As Color)
            AppContext.Settings.Store.SetValue(Of Color)(StringTable.GetString(27009), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Boolean switch paired by name with PercentDoneColor. This class ties the two together only
    ''' in that both live in the same store.
    ''' </summary>
    Public Property PercentDoneColorUsed() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27047), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27047), value, False)
        End Set
    End Property

    ''' <summary>
    ''' One Boolean per key, like every toggle below. Each setter overwrites only its own key, so
    ''' the toggles never change one another through this class.
    ''' </summary>
    Public Property EnableTwoLineDisplayingOfTasks() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27129), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27129), value, False)
        End Set
    End Property

    Public Property ShowGridLines() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(26633), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(26633), value, False)
        End Set
    End Property

    Public Property SingleClickEditing() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(26664), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(26664), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Independent of KeepDoneTasksSelected and StrikeoutDoneTasks. Any combination of the three
    ''' can be stored, because no rule here links them.
    ''' </summary>
    Public Property MoveDoneTasksToEnd() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(26700), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(26700), value, False)
        End Set
    End Property

    Public Property KeepDoneTasksSelected() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(26720), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(26720), value, False)
        End Set
    End Property

    Public Property StrikeoutDoneTasks() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(26811), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(26811), value, False)
        End Set
    End Property

    ''' <summary>
    ''' These ColorTasksBy flags switch coloring on per category. The mode for each category is
    ''' stored under a different key in ColoringSettings, so writing a flag leaves the matching mode
    ''' untouched, and writing a mode leaves the flag untouched.
    ''' </summary>
    Public Property ColorTasksByType() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(26847), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(26847), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Partner of ColoringSettings.Priority. The two values are read and written separately.
    ''' </summary>
    Public Property ColorTasksByPriority() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(26877), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(26877), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Partner of ColoringSettings.AssignedTo. It has its own key and its own change event.
    ''' </summary>
    Public Property ColorTasksByAssignedTo() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27415), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27415), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Partner of ColoringSettings.Context. It has its own key and its own change event.
    ''' </summary>
    Public Property ColorTasksByContext() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27439), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27439), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Partner of ColoringSettings.Status. Setting it does not write the status coloring mode.
    ''' </summary>
    Public Property ColorTasksByStatus() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27456), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27456), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Flag for due-date coloring as a whole. The three DueDate Enabled flags and the three colors
    ''' below each have their own key, and no code in this class makes them depend on this flag.
    ''' </summary>
    Public Property ColorDueDates() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27492), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27492), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Each due-date case (Expired, Today, Tomorrow) has an Enabled flag and a Color under separate
    ''' key ids. Adding a case therefore means adding two properties and two events, each with its
    ''' own id.
    ''' </summary>
    Public Property DueDateExpiredEnabled() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27527), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27527), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Stored separately from DueDateTomorrowEnabled, so both cases can be on at the same time.
    ''' </summary>
    Public Property DueDateTodayEnabled() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27614), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27614), value, False)
        End Set
    End Property

    Public Property DueDateTomorrowEnabled() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27635), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27635), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Read and written independently of DueDateTodayEnabled. The stored color is kept while that
    ''' case is disabled.
    ''' </summary>
    Public Property DueDateTodayColor() As Color
        Get
            Return AppContext.Settings.Store.GetValue(Of Color)(StringTable.GetString(27147), False)
        End Get
        Set(ByVal value As Color)
            AppContext.Settings.Store.SetValue(Of Color)(StringTable.GetString(27147), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Color for the Tomorrow case. It is kept under its own key, apart from the flag at
    ''' DueDateTomorrowEnabled.
    ''' </summary>
    Public Property DueDateTomorrowColor() As Color
        Get
            Return AppContext.Settings.Store.GetValue(Of Color)(StringTable.GetString(27182), False)
        End Get
        Set(ByVal value As Color)
            AppContext.Settings.Store.SetValue(Of Color)(StringTable.GetString(27182), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Color for the Expired case. It pairs by name with DueDateExpiredEnabled but is written
    ''' separately.
    ''' </summary>
    Public Property DueDateExpiredColor() As Color
        Get
            Return AppContext.Settings.Store.GetValue(Of Color)(StringTable.GetString(27200), False)
        End Get
        Set(ByVal value As Color)
            AppContext.Settings.Store.SetValue(Of Color)(StringTable.GetString(27200), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Enum-typed value. The store is asked for a TaskPaneViewType, so the type argument must match
    ''' the one used by SetValue and LastViewTypeChanged for the same key.
    ''' </summary>
    Public Property LastViewType() As TaskPaneViewType
        Get
            Return AppContext.Settings.Store.GetValue(Of TaskPaneViewType)(StringTable.GetString(27237), False)
        End Get
        Set(ByVal value As TaskPaneViewType)
            AppContext.Settings.Store.SetValue(Of TaskPaneViewType)(StringTable.GetString(27237), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Uses its own key. The scheduler's last view and the general last view are therefore
    ''' remembered separately, even though both are of type TaskPaneViewType.
    ''' </summary>
    Public Property LastSchedulerViewType() As TaskPaneViewType
        Get
            Return AppContext.Settings.Store.GetValue(Of TaskPaneViewType)(StringTable.GetString(27271), False)
        End Get
        Set(ByVal value As TaskPaneViewType)
            AppContext.Settings.Store.SetValue(Of TaskPaneViewType)(StringTable.GetString(27271), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Custom event whose subscribers are never stored in this class. AddHandler hands the delegate
    ''' to the store under the FontName key and the String type, so the handler is bound to that
    ''' stored value rather than to this object. Another DisplaySettings instance subscribing here
    ''' registers under the same key.
    ''' </summary>
    Public Custom Event FontNameChanged As ValueChangedHandler(Of String)
        AddHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Store.AddChangedHandler(Of String)(StringTable.GetString(26928), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of String))
            ' Removal works only with a delegate equal to the one added, that is, the same method
            ' on the same target. A second lambda with the same body is a different delegate and
            ' is not removed.
            AppContext.Settings.Store.RemoveChangedHandler(Of String)(StringTable.GetString(26928), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of String))
            ' RaiseEvent does not call any subscriber. It only writes a log entry using a fixed
            ' string id and Nothing, because the subscribers are held by the store and not by this
            ' event. Every custom event in this file has the same RaiseEvent body.
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Registers under the same id and the Single type as FontSize. A handler here is therefore
    ''' bound to the value that property writes.
    ''' </summary>
    Public Custom Event FontSizeChanged As ValueChangedHandler(Of Single)
        AddHandler(ByVal value As ValueChangedHandler(Of Single))
            AppContext.Settings.Store.AddChangedHandler(Of Single)(StringTable.GetString(26961), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Single))
            AppContext.Settings.Store.RemoveChangedHandler(Of Single)(StringTable.GetString(26961), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Single))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Registers under the ForeColor key with the Color type. The delegate type
    ''' ValueChangedHandler(Of Color) must match the type used by the property.
    ''' </summary>
    Public Custom Event ForeColorChanged As ValueChangedHandler(Of Color)
        AddHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.AddChangedHandler(Of Color)(StringTable.GetString(27007), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.RemoveChangedHandler(Of Color)(StringTable.GetString(27007), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Color))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Registers under the BackColor key. It is distinct from ForeColorChanged even though both
    ''' carry a Color.
    ''' </summary>
    Public Custom Event BackColorChanged As ValueChangedHandler(Of Color)
        AddHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.AddChangedHandler(Of Color)(StringTable.GetString(27034), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.RemoveChangedHandler(Of Color)(StringTable.GetString(27034), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Color))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the PercentDoneColor key only. A handler here is not registered for the
    ''' PercentDoneColorUsed key.
    ''' </summary>
    Public Custom Event PercentDoneColorChanged As ValueChangedHandler(Of Color)
        AddHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.AddChangedHandler(Of Color)(StringTable.GetString(27009), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.RemoveChangedHandler(Of Color)(StringTable.GetString(27009), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Color))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the PercentDoneColorUsed flag's key. A caller that needs both the flag and the
    ''' color must subscribe to both events.
    ''' </summary>
    Public Custom Event PercentDoneColorUsedChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27047), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27047), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Same id and Boolean type as EnableTwoLineDisplayingOfTasks.
    ''' </summary>
    Public Custom Event EnableTwoLineDisplayingOfTasksChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27129), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27129), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Same id and Boolean type as ShowGridLines. Unsubscribe through RemoveHandler with the same
    ''' delegate to drop the registration from the store.
    ''' </summary>
    Public Custom Event ShowGridLinesChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(26633), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(26633), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the SingleClickEditing key.
    ''' </summary>
    Public Custom Event SingleClickEditingChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(26664), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(26664), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the MoveDoneTasksToEnd key. It is separate from the KeepDoneTasksSelected and
    ''' StrikeoutDoneTasks registrations.
    ''' </summary>
    Public Custom Event MoveDoneTasksToEndChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(26700), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(26700), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the KeepDoneTasksSelected key.
    ''' </summary>
    Public Custom Event KeepDoneTasksSelectedChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(26720), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(26720), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the StrikeoutDoneTasks key.
    ''' </summary>
    Public Custom Event StrikeoutDoneTasksChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(26811), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(26811), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Registers on the ColorTasksByType flag's key, not on the key of ColoringSettings.Type. Mode
    ''' changes are subscribed through ColoringSettings.TypeChanged.
    ''' </summary>
    Public Custom Event ColorTasksByTypeChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(26847), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(26847), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Registers on the ColorTasksByPriority flag's key. The priority mode has its own event in
    ''' ColoringSettings.
    ''' </summary>
    Public Custom Event ColorTasksByPriorityChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(26877), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(26877), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Registers on the ColorTasksByAssignedTo flag's key.
    ''' </summary>
    Public Custom Event ColorTasksByAssignedToChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27415), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27415), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Registers on the ColorTasksByContext flag's key.
    ''' </summary>
    Public Custom Event ColorTasksByContextChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27439), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27439), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Registers on the ColorTasksByStatus flag's key.
    ''' </summary>
    Public Custom Event ColorTasksByStatusChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27456), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27456), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Registers on the ColorDueDates key only. Handlers that also depend on the per-case flags or
    ''' colors need those events as well.
    ''' </summary>
    Public Custom Event ColorDueDatesChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27492), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27492), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the DueDateExpiredEnabled key.
    ''' </summary>
    Public Custom Event DueDateExpiredEnabledChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27527), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27527), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the DueDateTodayEnabled key.
    ''' </summary>
    Public Custom Event DueDateTodayEnabledChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27614), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27614), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the DueDateTomorrowEnabled key.
    ''' </summary>
    Public Custom Event DueDateTomorrowEnabledChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27635), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27635), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the DueDateTodayColor key with the Color type.
    ''' </summary>
    Public Custom Event DueDateTodayColorChanged As ValueChangedHandler(Of Color)
        AddHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.AddChangedHandler(Of Color)(StringTable.GetString(27147), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.RemoveChangedHandler(Of Color)(StringTable.GetString(27147), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Color))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the DueDateTomorrowColor key.
    ''' </summary>
    Public Custom Event DueDateTomorrowColorChanged As ValueChangedHandler(Of Color)
        AddHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.AddChangedHandler(Of Color)(StringTable.GetString(27182), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.RemoveChangedHandler(Of Color)(StringTable.GetString(27182), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Color))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the DueDateExpiredColor key.
    ''' </summary>
    Public Custom Event DueDateExpiredColorChanged As ValueChangedHandler(Of Color)
        AddHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.AddChangedHandler(Of Color)(StringTable.GetString(27200), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Store.RemoveChangedHandler(Of Color)(StringTable.GetString(27200), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Color))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Uses the TaskPaneViewType type, matching LastViewType. A handler declared for another type
    ''' cannot be attached here.
    ''' </summary>
    Public Custom Event LastViewTypeChanged As ValueChangedHandler(Of TaskPaneViewType)
        AddHandler(ByVal value As ValueChangedHandler(Of TaskPaneViewType))
            AppContext.Settings.Store.AddChangedHandler(Of TaskPaneViewType)(StringTable.GetString(27237), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of TaskPaneViewType))
            AppContext.Settings.Store.RemoveChangedHandler(Of TaskPaneViewType)(StringTable.GetString(27237), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of TaskPaneViewType))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the scheduler's own last-view key, separate from LastViewTypeChanged.
    ''' </summary>
    Public Custom Event LastSchedulerViewTypeChanged As ValueChangedHandler(Of TaskPaneViewType)
        AddHandler(ByVal value As ValueChangedHandler(Of TaskPaneViewType))
            AppContext.Settings.Store.AddChangedHandler(Of TaskPaneViewType)(StringTable.GetString(27271), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of TaskPaneViewType))
            AppContext.Settings.Store.RemoveChangedHandler(Of TaskPaneViewType)(StringTable.GetString(27271), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of TaskPaneViewType))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' Holds one coloring mode per task category, each under its own key. It is created by the
''' DisplaySettings constructor and reached through DisplaySettings.Coloring. Its values live in the
''' store, not in the object.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class ColoringSettings
    Inherits SettingsBase2
    ' child of DisplaySettings

    Public Property [Type]() As eOptions_TaskView_Coloring_ColoringMode
        Get
            ' The property name is bracketed because Type is a reserved word in Visual Basic;
            ' callers still write .Type. All five modes use the
            ' eOptions_TaskView_Coloring_ColoringMode enum, so nothing here stops any member of
            ' that enum from being written to any category.
            Return AppContext.Settings.Store.GetValue(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26230), False)
        End Get
        Set(ByVal value As eOptions_TaskView_Coloring_ColoringMode)
            ' Writes the enum value as given. No check is made that it is a defined member of the
            ' enum.
            AppContext.Settings.Store.SetValue(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26230), value, False)
        End Set
    End Property

    Public Property Priority() As eOptions_TaskView_Coloring_ColoringMode
        Get
            ' Priority mode. It is read independently of the DisplaySettings.ColorTasksByPriority
            ' flag.
            Return AppContext.Settings.Store.GetValue(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26261), False)
        End Get
        Set(ByVal value As eOptions_TaskView_Coloring_ColoringMode)
            AppContext.Settings.Store.SetValue(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26261), value, False)
        End Set
    End Property

    Public Property AssignedTo() As eOptions_TaskView_Coloring_ColoringMode
        Get
            ' AssignedTo mode. It has its own key, separate from the DisplaySettings flag of a
            ' similar name.
            Return AppContext.Settings.Store.GetValue(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26284), False)
        End Get
        Set(ByVal value As eOptions_TaskView_Coloring_ColoringMode)
            AppContext.Settings.Store.SetValue(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26284), value, False)
        End Set
    End Property

    Public Property Context() As eOptions_TaskView_Coloring_ColoringMode
        Get
            ' Context mode. It is stored under its own key.
            Return AppContext.Settings.Store.GetValue(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26309), False)
        End Get
        Set(ByVal value As eOptions_TaskView_Coloring_ColoringMode)
            AppContext.Settings.Store.SetValue(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26309), value, False)
        End Set
    End Property

    Public Property Status() As eOptions_TaskView_Coloring_ColoringMode
        Get
            ' Status mode. Its key id lies outside the run used by the other four modes, but it is
            ' handled in exactly the same way.
            Return AppContext.Settings.Store.GetValue(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26911), False)
        End Get
        Set(ByVal value As eOptions_TaskView_Coloring_ColoringMode)
            AppContext.Settings.Store.SetValue(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26911), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Same id and enum type as the Type property, so a handler registered here is bound to the
    ''' value that Type writes. Its RaiseEvent block, like the others, only logs.
    ''' </summary>
    Public Custom Event TypeChanged As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)
        AddHandler(ByVal value As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode))
            AppContext.Settings.Store.AddChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26230), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode))
            AppContext.Settings.Store.RemoveChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26230), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of eOptions_TaskView_Coloring_ColoringMode))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the Priority mode key.
    ''' </summary>
    Public Custom Event PriorityChanged As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)
        AddHandler(ByVal value As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode))
            AppContext.Settings.Store.AddChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26261), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode))
            AppContext.Settings.Store.RemoveChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26261), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of eOptions_TaskView_Coloring_ColoringMode))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the AssignedTo mode key.
    ''' </summary>
    Public Custom Event AssignedToChanged As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)
        AddHandler(ByVal value As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode))
            AppContext.Settings.Store.AddChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26284), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode))
            AppContext.Settings.Store.RemoveChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26284), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of eOptions_TaskView_Coloring_ColoringMode))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the Context mode key.
    ''' </summary>
    Public Custom Event ContextChanged As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)
        AddHandler(ByVal value As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode))
            AppContext.Settings.Store.AddChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26309), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode))
            AppContext.Settings.Store.RemoveChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26309), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of eOptions_TaskView_Coloring_ColoringMode))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the Status mode key, using the same id as the Status property.
    ''' </summary>
    Public Custom Event StatusChanged As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)
        AddHandler(ByVal value As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode))
            AppContext.Settings.Store.AddChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26911), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode))
            AppContext.Settings.Store.RemoveChangedHandler(Of eOptions_TaskView_Coloring_ColoringMode)(StringTable.GetString(26911), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of eOptions_TaskView_Coloring_ColoringMode))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' Scheduler layout options, each under its own key, plus the Scales subtree. It is built by the
''' DisplaySettings constructor and reached as DisplaySettings.Scheduler.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class SchedulerSettings
    Inherits SettingsBase2
    ' child of DisplaySettings
    Public ReadOnly Scales As SchedulerScales

    ''' <summary>
    ''' Creating Scales here means Scales is never Nothing, and all five scale classes exist as soon
    ''' as this object is built.
    ''' </summary>
    Public Sub New()
        Me.Scales = New SchedulerScales()
    End Sub

    ''' <summary>
    ''' A Boolean kept apart from ShowWorkTimeOnly, so both can be on or off in any combination.
    ''' </summary>
    Public Property CompressWeekend() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27358), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27358), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of CompressWeekend.
    ''' </summary>
    Public Property ShowWorkTimeOnly() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27381), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27381), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of ResourcesPerPage and FirstVisibleResourceIndex, which keep their
    ''' stored values whether grouping is on or off.
    ''' </summary>
    Public Property GroupByAssignee() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(27905), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(27905), value, False)
        End Set
    End Property

    ''' <summary>
    ''' An Integer with no bounds enforced here. Zero or negative counts are written as given, so
    ''' code that divides by this value or pages with it must guard against that itself.
    ''' </summary>
    Public Property ResourcesPerPage() As Integer
        Get
            Return AppContext.Settings.Store.GetValue(Of Integer)(StringTable.GetString(27996), False)
        End Get
        Set(ByVal value As Integer)
            AppContext.Settings.Store.SetValue(Of Integer)(StringTable.GetString(27996), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Not checked against ResourcesPerPage or any resource count. An index that is out of range or
    ''' negative is stored and returned unchanged.
    ''' </summary>
    Public Property FirstVisibleResourceIndex() As Integer
        Get
            Return AppContext.Settings.Store.GetValue(Of Integer)(StringTable.GetString(28008), False)
        End Get
        Set(ByVal value As Integer)
            AppContext.Settings.Store.SetValue(Of Integer)(StringTable.GetString(28008), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Bound to the CompressWeekend key.
    ''' </summary>
    Public Custom Event CompressWeekendChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27358), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27358), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the ShowWorkTimeOnly key.
    ''' </summary>
    Public Custom Event ShowWorkTimeOnlyChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27381), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27381), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the GroupByAssignee key.
    ''' </summary>
    Public Custom Event GroupByAssigneeChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(27905), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(27905), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the ResourcesPerPage key with the Integer type.
    ''' </summary>
    Public Custom Event ResourcesPerPageChanged As ValueChangedHandler(Of Integer)
        AddHandler(ByVal value As ValueChangedHandler(Of Integer))
            AppContext.Settings.Store.AddChangedHandler(Of Integer)(StringTable.GetString(27996), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Integer))
            AppContext.Settings.Store.RemoveChangedHandler(Of Integer)(StringTable.GetString(27996), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Integer))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the FirstVisibleResourceIndex key. A change to ResourcesPerPage does not pass
    ''' through this registration.
    ''' </summary>
    Public Custom Event FirstVisibleResourceIndexChanged As ValueChangedHandler(Of Integer)
        AddHandler(ByVal value As ValueChangedHandler(Of Integer))
            AppContext.Settings.Store.AddChangedHandler(Of Integer)(StringTable.GetString(28008), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Integer))
            AppContext.Settings.Store.RemoveChangedHandler(Of Integer)(StringTable.GetString(28008), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Integer))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' A container only. It declares no setting or event of its own and groups the five scale classes
''' so that callers reach them through Scheduler.Scales.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class SchedulerScales
    Inherits SettingsBase2
    ' child of SchedulerSettings
    Public ReadOnly DayCount As DayCountSetting
    Public ReadOnly TimeScale As TimeScaleSetting
    Public ReadOnly WeekCount As WeekCountSetting
    Public ReadOnly ResourceTimeScale As ResourceTimeScaleSetting
    Public ReadOnly BaseScale As BaseScaleSettings

    ''' <summary>
    ''' Creates all five children in one pass. Because the fields are ReadOnly they cannot be
    ''' replaced later; only the stored values behind them change.
    ''' </summary>
    Public Sub New()
        Me.DayCount = New DayCountSetting()
        Me.TimeScale = New TimeScaleSetting()
        Me.WeekCount = New WeekCountSetting()
        Me.ResourceTimeScale = New ResourceTimeScaleSetting()
        Me.BaseScale = New BaseScaleSettings()
    End Sub
End Class

''' <summary>
''' Wraps a single nullable count. Because the type is Integer?, Nothing is a value that can be
''' written. Readers get an Integer? back and must test HasValue before using it.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class DayCountSetting
    Inherits SettingsBase2
    ' child of SchedulerScales

    Public Property DayCount() As Integer?
        Get
            ' The Integer? type argument must match the setter and DayCountChanged, so that all
            ' three use the same typed access to this key.
            Return AppContext.Settings.Store.GetValue(Of Integer?)(StringTable.GetString(28093), False)
        End Get
        Set(ByVal value As Integer?)
            AppContext.Settings.Store.SetValue(Of Integer?)(StringTable.GetString(28093), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Handlers receive ValueChangedEventArgs(Of Integer?), so they must allow for Nothing as well
    ''' as a number.
    ''' </summary>
    Public Custom Event DayCountChanged As ValueChangedHandler(Of Integer?)
        AddHandler(ByVal value As ValueChangedHandler(Of Integer?))
            AppContext.Settings.Store.AddChangedHandler(Of Integer?)(StringTable.GetString(28093), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Integer?))
            AppContext.Settings.Store.RemoveChangedHandler(Of Integer?)(StringTable.GetString(28093), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Integer?))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' Nullable TimeSpan under its own key. Nothing can be stored, and no check here keeps the span
''' positive or non-zero.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class TimeScaleSetting
    Inherits SettingsBase2
    ' child of SchedulerScales

    Public Property TimeScale() As TimeSpan?
        Get
            ' Returns the stored TimeSpan? as it is, with no default substituted for Nothing.
            Return AppContext.Settings.Store.GetValue(Of TimeSpan?)(StringTable.GetString(28098), False)
        End Get
        Set(ByVal value As TimeSpan?)
            AppContext.Settings.Store.SetValue(Of TimeSpan?)(StringTable.GetString(28098), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Bound to the key used by TimeScaleSetting.TimeScale, not the one used by
    ''' ResourceTimeScaleSetting.
    ''' </summary>
    Public Custom Event TimeScaleChanged As ValueChangedHandler(Of TimeSpan?)
        AddHandler(ByVal value As ValueChangedHandler(Of TimeSpan?))
            AppContext.Settings.Store.AddChangedHandler(Of TimeSpan?)(StringTable.GetString(28098), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of TimeSpan?))
            AppContext.Settings.Store.RemoveChangedHandler(Of TimeSpan?)(StringTable.GetString(28098), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of TimeSpan?))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' Nullable week count under its own key. As with DayCountSetting, Nothing and non-positive numbers
''' pass through unchecked.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class WeekCountSetting
    Inherits SettingsBase2
    ' child of SchedulerScales

    Public Property WeekCount() As Integer?
        Get
            Return AppContext.Settings.Store.GetValue(Of Integer?)(StringTable.GetString(27677), False)
        End Get
        Set(ByVal value As Integer?)
            AppContext.Settings.Store.SetValue(Of Integer?)(StringTable.GetString(27677), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Bound to the WeekCount key with the Integer? type.
    ''' </summary>
    Public Custom Event WeekCountChanged As ValueChangedHandler(Of Integer?)
        AddHandler(ByVal value As ValueChangedHandler(Of Integer?))
            AppContext.Settings.Store.AddChangedHandler(Of Integer?)(StringTable.GetString(27677), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Integer?))
            AppContext.Settings.Store.RemoveChangedHandler(Of Integer?)(StringTable.GetString(27677), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Integer?))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' Its property is also named TimeScale, like the one in TimeScaleSetting, but it uses a different
''' key id. The two scales are stored and subscribed separately, so code must choose the class and
''' not just the property name.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class ResourceTimeScaleSetting
    Inherits SettingsBase2
    ' child of SchedulerScales

    Public Property TimeScale() As TimeSpan?
        Get
            Return AppContext.Settings.Store.GetValue(Of TimeSpan?)(StringTable.GetString(27682), False)
        End Get
        Set(ByVal value As TimeSpan?)
            AppContext.Settings.Store.SetValue(Of TimeSpan?)(StringTable.GetString(27682), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Registered under the resource scale key rather than the key used by TimeScaleSetting.
    ''' </summary>
    Public Custom Event TimeScaleChanged As ValueChangedHandler(Of TimeSpan?)
        AddHandler(ByVal value As ValueChangedHandler(Of TimeSpan?))
            AppContext.Settings.Store.AddChangedHandler(Of TimeSpan?)(StringTable.GetString(27682), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of TimeSpan?))
            AppContext.Settings.Store.RemoveChangedHandler(Of TimeSpan?)(StringTable.GetString(27682), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of TimeSpan?))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' Two nullable integers under separate keys. Writing the ordinal does not touch the width, so a
''' caller that changes both makes two writes, and the two events are subscribed separately.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class BaseScaleSettings
    Inherits SettingsBase2
    ' child of SchedulerScales

    Public Property BaseScaleOrdinal() As Integer?
        Get
            Return AppContext.Settings.Store.GetValue(Of Integer?)(StringTable.GetString(27766), False)
        End Get
        Set(ByVal value As Integer?)
            AppContext.Settings.Store.SetValue(Of Integer?)(StringTable.GetString(27766), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Width value with no range check. Zero, negative values and Nothing are all stored as given.
    ''' </summary>
    Public Property BaseScaleWidth() As Integer?
        Get
            Return AppContext.Settings.Store.GetValue(Of Integer?)(StringTable.GetString(27837), False)
        End Get
        Set(ByVal value As Integer?)
            AppContext.Settings.Store.SetValue(Of Integer?)(StringTable.GetString(27837), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Bound to the BaseScaleOrdinal key.
    ''' </summary>
    Public Custom Event BaseScaleOrdinalChanged As ValueChangedHandler(Of Integer?)
        AddHandler(ByVal value As ValueChangedHandler(Of Integer?))
            AppContext.Settings.Store.AddChangedHandler(Of Integer?)(StringTable.GetString(27766), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Integer?))
            AppContext.Settings.Store.RemoveChangedHandler(Of Integer?)(StringTable.GetString(27766), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Integer?))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Bound to the BaseScaleWidth key, separate from BaseScaleOrdinalChanged.
    ''' </summary>
    Public Custom Event BaseScaleWidthChanged As ValueChangedHandler(Of Integer?)
        AddHandler(ByVal value As ValueChangedHandler(Of Integer?))
            AppContext.Settings.Store.AddChangedHandler(Of Integer?)(StringTable.GetString(27837), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Integer?))
            AppContext.Settings.Store.RemoveChangedHandler(Of Integer?)(StringTable.GetString(27837), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Integer?))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' A second root, separate from the DisplaySettings tree. It builds DueDateRolloverSettings in its
''' constructor and exposes one Boolean flag with its change event.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class RolloverSettings
    Inherits SettingsBase2
    ' this is a singleton w/o any parent
    Public ReadOnly Rollover As DueDateRolloverSettings

    ''' <summary>
    ''' The Rollover child is created eagerly, so it is never Nothing once construction finishes.
    ''' </summary>
    Public Sub New()
        Me.Rollover = New DueDateRolloverSettings()
    End Sub

    ''' <summary>
    ''' Boolean flag under its own key, with the same pass-through getter and setter pattern as the
    ''' display settings.
    ''' </summary>
    Public Property RollOverDueDate() As Boolean
        Get
            Return AppContext.Settings.Store.GetValue(Of Boolean)(StringTable.GetString(28456), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Store.SetValue(Of Boolean)(StringTable.GetString(28456), value, False)
        End Set
    End Property

    ''' <summary>
    ''' Same id and Boolean type as RollOverDueDate. Handlers are held by the store, and RaiseEvent
    ''' only logs.
    ''' </summary>
    Public Custom Event RollOverDueDateChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.AddChangedHandler(Of Boolean)(StringTable.GetString(28456), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Store.RemoveChangedHandler(Of Boolean)(StringTable.GetString(28456), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Write(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class
